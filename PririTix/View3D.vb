' Renders a structural model with GDI+ and turns mouse input into view changes, snaps and
' selections. RefreshItems converts each model element into draw objects in aObjects. Each paint
' runs DrawGraphics, which rotates those objects by the current view matrix and filters them by
' work plane and display switches into aDispObjects. It then sorts them by depth and draws them
' back to front while hit-testing the mouse. The hover results are stored in the oSelected*
' fields, and pic_MouseDown reads them, so a click acts on what the most recent paint found under
' the cursor. Mouse drags change rotation spins, pan offsets and scale, and mouse-up commits the
' rotation. Callers take part by queuing clsSnapRequest items and by assigning the delegate fields
' that the view invokes.
Option Strict Off
Option Explicit On
Imports System.ComponentModel
Imports ZenneVan.clsMatrixTools
Imports JalmeTra
Imports ZenneVan
Imports System.Math

''' <summary>
''' Represents a user control which will be used to draw and display
''' 3D elements
''' </summary>
Partial Public Class View3D

#Region "Member Variables"
    ''' <summary>
    ''' Master list of draw objects rebuilt by RefreshItems. Each element appends its objects under
    ''' consecutive ids. Slots can hold Nothing, and every loop over the array in this class checks
    ''' for that. Painting never reorders this array: each DrawGraphics pass re-projects it and
    ''' copies the visible entries into aDispObjects.
    ''' </summary>
    Public aObjects() As clsGDIDrawObject = New clsGDIDrawObject(0) {}
    ''' <summary>
    ''' Per-paint display list. Slot 0 may hold the rubber-band snap point, followed by snap-grid
    ''' points, then the visible model objects in depth order. Only indices 0 through the paint's
    ''' nUpper are meaningful, and entries past that are leftovers from earlier paints. ZoomContents
    ''' also uses the front of this array as scratch space.
    ''' </summary>
    Public aDispObjects() As clsGDIDrawObject = New clsGDIDrawObject(0) {}
    ''' <summary>
    ''' Last mouse position in control coordinates. DrawGraphics builds its hit-test point from this
    ''' and nCurrentMouseY, and the rubber band is drawn to it.
    ''' </summary>
    Private nCurrentMouseX As Integer
    Private nCurrentMouseY As Integer
    ''' <summary>
    ''' Screen position of the nearest point-like snap candidate found in the last paint. The
    ''' default, empty point means none, and DrawGraphics draws the snap dot only when it is not
    ''' empty.
    ''' </summary>
    Private oClosestPoint As New Drawing.Point
    ''' <summary>
    ''' This field and the oSelected* fields after it hold the hover state. They are cleared at the
    ''' start of every DrawGraphics drawing pass and set by its hit tests, with the nearest
    ''' candidate winning. pic_MouseDown reads them to complete a snap request or to pick the object
    ''' handed to SelectFunction.
    ''' </summary>
    Private oSelectedModelPoint As clsPoint3D = Nothing
    Private oSelectedModelMember As clsMemberLine = Nothing
    ''' <summary>
    ''' End of the hovered member that is nearer the mouse, as reported by GetDistanceToLine. It is
    ''' copied into the snap request together with the member.
    ''' </summary>
    Private oSelectedMemberEnd As clsMember.MemberEnds = 0
    Private oSelectedModelNode As clsDrawNode = Nothing
    Private oSelectedModelSupport As clsDrawSupport = Nothing
    Private oSelectedModelNodalForce As clsDrawNodalForce = Nothing
    Private oSelectedModelForceOnMember As clsDrawForceOnMember = Nothing
    Private oSelectedModelContinuousLoad As clsDrawContinuousLoad = Nothing
    ''' <summary>
    ''' Largest absolute deformation per load combination, indexed by CombinationNumber.
    ''' DrawGraphics divides by it, and a zero entry makes it use a deformation scale of 1 instead.
    ''' </summary>
    Public MaximumGlobalAbsoluteDeformations() As Double
    ''' <summary>
    ''' Per-combination maxima used by DrawReaction to size reaction arrows, together with the five
    ''' arrays that follow. An arrow is abs(value / max) * 2 * ReactionScaleFactor pixels long,
    ''' before the 25 px minimum in DrawForceVector.
    ''' </summary>
    Public MaxFxReaction() As Double
    Public MaxFyReaction() As Double
    Public MaxFzReaction() As Double
    Public MaxMxReaction() As Double
    Public MaxMyReaction() As Double
    Public MaxMzReaction() As Double
    ''' <summary>
    ''' Holds every kind of draw object caught by the rubber-band rectangle, not only members:
    ''' nodes, supports and loads too. DrawGraphics adds and removes entries as it draws each
    ''' object, so the list follows the rectangle as it grows or shrinks. pic_MouseUp sends the
    ''' contents to SelectFunction and then clears the list.
    ''' </summary>
    Private oSelectedModelMembers As New List(Of clsGDIDrawObject)
    ''' <summary>
    ''' Screen-coordinate mouse positions from the previous and the current move event. Their
    ''' difference drives rotation during a left drag.
    ''' </summary>
    Private ptLastMousePosit As Drawing.Point
    Private ptCurrentMousePosit As Drawing.Point
    ''' <summary>
    ''' Rotation accumulated during the current left drag. DrawGraphics combines it with aRotMat on
    ''' every paint, and pic_MouseUp sets it back to zero once the combined matrix has been
    ''' committed.
    ''' </summary>
    Private spinX As Double
    Private spinY As Double
    ''' <summary>
    ''' Snap distance in pixels. A candidate counts only when it is strictly closer than 10 px, and
    ''' among candidates the smallest distance wins.
    ''' </summary>
    Private Const SnapTolerance As Double = 10.0
    ''' <summary>
    ''' Last mouse position in control coordinates, used as the baseline for the pan deltas in
    ''' pic_MouseMove.
    ''' </summary>
    Private nCurX As Double = 0.0
    Private nCurY As Double = 0.0
    ''' <summary>
    ''' Pixel position of the model origin. The projection is screen x = rotx * nXScaleFactor +
    ''' nXoffset and screen y = pic.Height - (rotz * nZScaleFactor + nZoffset), so nZoffset is
    ''' measured upward from the bottom edge. With the defaults, a point with rotx 1 and rotz 0
    ''' lands at x 320, 200 px above the bottom.
    ''' </summary>
    Private nXoffset As Double = 250.0
    Private nZoffset As Double = 200.0
    ''' <summary>
    ''' Pixels per model unit. The wheel handler and Zoom keep both at 3 or more, and ZoomContents
    ''' sets them equal.
    ''' </summary>
    Private nXScaleFactor As Double = 70.0
    Private nZScaleFactor As Double = 70.0
    ''' <summary>
    ''' True between mouse-down and mouse-up. It stays false after a click that completes a snap
    ''' request, so that click does not start a drag or a rectangle.
    ''' </summary>
    Private bMouseDown As Boolean = False
    ''' <summary>
    ''' Button pressed at mouse-down. Left rotates or draws the selection rectangle, middle pans.
    ''' </summary>
    Private eMouseButton As MouseButtons
    ''' <summary>
    ''' The model-wide largest member response is drawn as a diagram 4 times this many pixels tall,
    ''' which is 100 px with the default of 25.
    ''' </summary>
    Public MemberForceScaleFactor As Double = 25.0
    Public FontSize As Integer = 8
    ''' <summary>
    ''' Multiplier in DrawReaction: a reaction equal to its combination maximum gives an arrow 2 *
    ''' 25 = 50 px long by default.
    ''' </summary>
    Public ReactionScaleFactor As Double = 25.0

    'Matrices
    Private aRotMat(,) As Double = Identity(2)
    ''' <summary>
    ''' Holds the free-view rotation while a work plane is active. The WorkPlane setter saves it
    ''' when a plane is set and restores it when the plane is cleared, and Set3DstartRotation writes
    ''' the start view into it. Assigning one array variable to another shares the same array, so
    ''' after a save both names refer to one matrix until one of them is reassigned.
    ''' </summary>
    Private aRotMatPrevious(,) As Double = Identity(2)
    ''' <summary>
    ''' View matrix from the last DrawGraphics or ZoomContents. Its columns are the screen images of
    ''' the global X, Y and Z axes, with row 0 mapping to screen x and row 2 to screen up. Load
    ''' arrows read their directions from it, and mouse-up commits it into aRotMat.
    ''' </summary>
    Private aAbsoluteMatrix(,) As Double

    Private bHidden As Boolean = False

    'Undo Settings
    Public oMainContainer As Object
    ''' <summary>
    ''' Image formats offered for reports; only stored through ReportImageFormat.
    ''' </summary>
    Enum HTMLImageFormat
        jpg
        gif
    End Enum
    'Report settings
    Private eImageFormat As HTMLImageFormat
    Private bDisplayInReport As Boolean

    ''' <summary>
    ''' Callback signatures that the host assigns through the public delegate fields below.
    ''' </summary>
    Public Delegate Sub BeginMultiSelectDelegate()
    Public Delegate Sub ClearSelectionDelegate()
    Public Delegate Sub DeleteDelegate()
    Public Delegate Sub EndMultiSelectDelegate()
    ''' <summary>
    ''' Receives the object to select and whether to add it to the existing selection instead of
    ''' replacing that selection.
    ''' </summary>
    Public Delegate Sub SelectObjectDelegate(ByVal oObject As Object, ByVal bMultiSelect As Boolean)
    Public Delegate Sub ShowMenuDelegate()
    Public Delegate Sub SnapDelegate()

    ''' <summary>
    ''' Only Started makes pic_Paint draw. ObjectSelect has the same value as Started, so assigning
    ''' either through ViewerState also runs RefreshItems.
    ''' </summary>
    Public Enum ViewerStates As Integer
        Stopped = 0
        Started = 1
        Paused = 2
        ObjectSelect = Started
    End Enum

    ''' <summary>
    ''' Indicates if the Point snap action has been finished
    ''' </summary>
    ''' <remarks></remarks>
    Public SnapFinishedFunction As SnapDelegate = Nothing
    ''' <summary>
    ''' Invoked by the cancel menu items after selection mode has been switched off.
    ''' </summary>
    Public CancelFunction As SnapDelegate = Nothing
    ''' <summary>
    ''' Called from pic_MouseDown with the hovered object, which is Nothing if nothing was hovered,
    ''' and from pic_MouseUp once for each object in the rubber-band rectangle.
    ''' </summary>
    Public SelectFunction As SelectObjectDelegate = Nothing
    ''' <summary>
    ''' Invoked by the Delete key and by both delete menu items.
    ''' </summary>
    Public DeleteFunction As DeleteDelegate = Nothing
    ''' <summary>
    ''' Invoked on every mouse-down unless exactly one of Ctrl, Shift or Alt is held.
    ''' </summary>
    Public ClearSelectionFunction As ClearSelectionDelegate = Nothing
    Public BeginMultiSelect As BeginMultiSelectDelegate = Nothing
    Public EndMultiSelect As EndMultiSelectDelegate = Nothing
    ''' <summary>
    ''' Anchor corner of the rubber-band rectangle, in control coordinates, set at mouse-down.
    ''' </summary>
    Private ptMouseDownPoint As New Drawing.Point(0, 0)
    ''' <summary>
    ''' Moving corner of the rubber-band rectangle, updated on mouse-down and on every move.
    ''' </summary>
    Private ptCurrentMouseRelativePosition As New Drawing.Point(0, 0)
    ''' <summary>
    ''' Built in pic_MouseMove only while the left button is held with a work plane active.
    ''' DrawGraphics tests projected screen points against it, and pic_MouseUp resets it to an empty
    ''' rectangle.
    ''' </summary>
    Private SelectionRectangle As New Drawing.Rectangle
    ''' <summary>
    ''' Supports covered by a footing. Their own polygons are hidden so that only the footing is
    ''' drawn. Entries are compared by reference only, and each RefreshItems rebuilds the
    ''' list from the model.
    ''' </summary>
    Private SupportsHaveFooting As New List(Of clsSupport)
    ''' <summary>
    ''' Length of arrow heads in pixels. It is also used as the perpendicular offset of member names
    ''' and as the scale limit below which ZoomContents widens its margin.
    ''' </summary>
    Private Const nForceHeadLength As Double = 20.0
    ''' <summary>
    ''' Base width of arrow heads; half of it is placed on each side of the shaft.
    ''' </summary>
    Private Const nForceHeadWidth As Double = 10.0
    Private oGraphicsState As Drawing.Drawing2D.GraphicsState = Nothing
    Private _bAlwaysAllowSelectObject As Boolean = False

#End Region 'Member Variables

#Region "Properties"

    ''' <summary>
    ''' When true, each paint switches the snap mode to nodes, members, supports, nodal forces and
    ''' continuous loads, hover highlights turn blue, and mouse-down passes the hovered object to
    ''' SelectFunction even outside selection mode.
    ''' </summary>
    Public Property AlwaysAllowSelectObject() As Boolean
        Get
            Return _bAlwaysAllowSelectObject
        End Get
        Set(ByVal value As Boolean)
            _bAlwaysAllowSelectObject = value
        End Set
    End Property

    ''' <summary>
    ''' Reference to the working plane that is currently active
    ''' </summary>
    ''' <remarks></remarks>
    Private _oWorkPlane As clsWorkPlane = Nothing
    ''' <summary>
    ''' While a plane is set, DrawGraphics uses the plane's transformation matrix instead of the
    ''' mouse rotation and draws a snap grid. The setter saves aRotMat only when no saved matrix is
    ''' waiting, so setting plane A and then plane B keeps the rotation from before A. Clearing
    ''' restores that rotation and empties the saved slot.
    ''' </summary>
    Public Property WorkPlane() As clsWorkPlane
        Get
            Return _oWorkPlane
        End Get
        Set(ByVal value As clsWorkPlane)
            _oWorkPlane = value

            'Change view point accordingly
            If value IsNot Nothing Then
                If aRotMatPrevious Is Nothing Then
                    'Save current rotation matrix
                    aRotMatPrevious = aRotMat
                End If
            Else
                If aRotMatPrevious IsNot Nothing Then
                    'Get previously saved rotation matrix
                    aRotMat = aRotMatPrevious
                    aRotMatPrevious = Nothing
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Indicates if the view displays results. This will
    ''' affect displayed results of deformed shapes, reaction
    ''' members
    ''' </summary>
    ''' <remarks></remarks>
    Private _bResultsAreValid As Boolean = False
    ''' <summary>
    ''' Gates the deformed shapes and the member response diagrams. Support reactions are gated only
    ''' by SelectedReactionResponse.
    ''' </summary>
    Public Property ResultsAreValid() As Boolean
        Get
            Return _bResultsAreValid
        End Get
        Set(ByVal value As Boolean)
            _bResultsAreValid = value
        End Set
    End Property

    ''' <summary>
    ''' True while snap requests are being served. BeginSnap sets it, and completing the last
    ''' request or using a cancel or delete menu item clears it. It is hidden from the property
    ''' grid.
    ''' </summary>
    Private _bIsSelectionModeActive As Boolean = False
    <Browsable(False)> _
    Public Property IsSelectionModeActive() As Boolean
        Get
            Return _bIsSelectionModeActive
        End Get
        Set(ByVal value As Boolean)
            _bIsSelectionModeActive = value
        End Set
    End Property

    ''' <summary>
    ''' Pending snap requests
    ''' </summary>
    ''' <remarks></remarks>
    Private _colSnapRequests As New List(Of clsSnapRequest)
    ''' <summary>
    ''' Pending snap requests, served first-in first-out: only element 0 is ever read. Whenever
    ''' selection mode is active, DrawGraphics and pic_MouseDown index element 0, so the list must
    ''' not be empty then.
    ''' </summary>
    Public Property SnapRequests() As List(Of clsSnapRequest)
        Get
            Return _colSnapRequests
        End Get
        Set(ByVal value As List(Of clsSnapRequest))
            _colSnapRequests = value
        End Set
    End Property

    ''' <summary>
    ''' Completed snap requests in completion order. The last entry supplies the rubber-band origin
    ''' and the coordinates dialog's previous point.
    ''' </summary>
    Private _colFinishedSnapRequests As New List(Of clsSnapRequest)
    Public Property FinishedSnapRequests() As List(Of clsSnapRequest)
        Get
            Return _colFinishedSnapRequests
        End Get
        Set(ByVal value As List(Of clsSnapRequest))
            _colFinishedSnapRequests = value
        End Set
    End Property


    ''' <summary>
    ''' Pivot passed to every SetRotatedPoints call. CenterRotationPivot replaces it with the centre
    ''' of the model's bounding box.
    ''' </summary>
    Private _oRotationPivotPoint As New clsPoint3D(1.0, 0.0, 0.0)
    Public Property RotationPivotPoint() As clsPoint3D
        Get
            Return _oRotationPivotPoint
        End Get
        Set(ByVal value As clsPoint3D)
            _oRotationPivotPoint = value
        End Set
    End Property

    ''' <summary>
    ''' Bit flags from SnapModes that choose which candidates DrawGraphics tests. The default is end
    ''' points and mid points, and the value is overwritten by BeginSnap, by every paint in
    ''' selection mode (from the first request) and by AlwaysAllowSelectObject.
    ''' </summary>
    Private _eSnapMode As SnapModes = SnapModes.EndPoint Or SnapModes.MidPoint
    Private Property SnapMode() As SnapModes
        Get
            Return _eSnapMode
        End Get
        Set(ByVal value As SnapModes)
            _eSnapMode = value
        End Set
    End Property

    ''' <summary>
    ''' Setting Started, or ObjectSelect with the same value, rebuilds the draw objects every time,
    ''' even if the state was already Started. The other states only stop pic_Paint from drawing.
    ''' </summary>
    Private _eViewerState As ViewerStates = ViewerStates.Stopped
    Public Property ViewerState() As ViewerStates
        Get
            Return _eViewerState
        End Get
        Set(ByVal value As ViewerStates)
            _eViewerState = value
            'Rebuild the draw objects when the viewer starts
            If value = ViewerStates.Started Then
                RefreshItems()
            End If
        End Set
    End Property

    ''' <summary>
    ''' Pixel length of a distributed-load arrow whose value equals the model's
    ''' MaxContinuousLoadValue. Smaller loads scale linearly: half the maximum gives 25 px with the
    ''' default of 50.
    ''' </summary>
    Private _dMaxLoadSize As Double = 50.0
    Public Property MaxLoadSize() As Double
        Get
            Return _dMaxLoadSize
        End Get
        Set(ByVal value As Double)
            _dMaxLoadSize = value
        End Set
    End Property

    ''' <summary>
    ''' With a work plane active, shows members, nodes, axis systems, rebars and polygons that lie
    ''' off the plane, drawing members, nodes and polygons fainter. Supports and loads off the plane
    ''' stay hidden regardless of this setting.
    ''' </summary>
    Private _bShowOffPlaneElements As Boolean
    <Browsable(True)> _
    <DisplayName("Show off-plane elements")> _
    Public Property ShowOffPlaneElements() As Boolean
        Get
            Return _bShowOffPlaneElements
        End Get
        Set(ByVal value As Boolean)
            _bShowOffPlaneElements = value
        End Set
    End Property

    ''' <summary>
    ''' AlwaysSee draws every polygon. ShowExterior keeps polygons whose normal has j at or below 0,
    ''' and ShowInterior keeps those with j at or above 0. A polygon with ShowAlways set is drawn in
    ''' every mode.
    ''' </summary>
    Private _eCullingMode As clsSection.CullingModes = clsSection.CullingModes.AlwaysSee
    Public Property CullingMode() As clsSection.CullingModes
        Get
            Return _eCullingMode
        End Get
        Set(ByVal value As clsSection.CullingModes)
            _eCullingMode = value
        End Set
    End Property

    Private _bShowContour As Boolean = True
    <Browsable(True), Category("Appearance"), DisplayName("Show contour"), Description("Draws member shapes if set to true")> _
    Public Property ShowContour() As Boolean
        Get
            Return _bShowContour
        End Get
        Set(ByVal value As Boolean)
            _bShowContour = value
        End Set
    End Property

    ''' <summary>
    ''' Only stores the value; nothing in this class reads it for drawing.
    ''' </summary>
    Public Property ReportImageFormat() As HTMLImageFormat
        Get
            Return eImageFormat
        End Get
        Set(ByVal Value As HTMLImageFormat)
            eImageFormat = Value
        End Set
    End Property

    ''' <summary>
    ''' Also makes DrawGraphics compute ModifiedDeformationScale, which requires
    ''' MaximumGlobalAbsoluteDeformations to have an entry at CombinationNumber.
    ''' </summary>
    Public ShowDeformations As Boolean
    Public ShowReactions As Boolean
    Public ShowSupports As Boolean = True
    ''' <summary>
    ''' Draws the six degree-of-freedom cells under each support.
    ''' </summary>
    Public ShowSupportDetails As Boolean = True
    ''' <summary>
    ''' Hides or shows nodal forces, member point forces and continuous loads at paint time.
    ''' </summary>
    Public ShowLoads As Boolean = True
    ''' <summary>
    ''' Gates polygons and rebars at paint time, and support shapes when RefreshItems runs, so a
    ''' change reaches support shapes only after the next rebuild.
    ''' </summary>
    Public ShowShapes As Boolean = True

    ''' <summary>
    ''' Only Transparent changes drawing here, lowering polygon alpha from 255 to 100. RenderFill is
    ''' another name for FlatShading.
    ''' </summary>
    Enum eShademodes
        Wireframe
        FlatShading
        Transparent
        RenderFill = FlatShading
    End Enum

    Private _eShademode As eShademodes = eShademodes.Wireframe

    Public Property Shademode() As eShademodes
        Get
            Return _eShademode
        End Get
        Set(ByVal value As eShademodes)
            _eShademode = value
        End Set
    End Property

    ''' <summary>
    ''' Controls axis system objects, member local triads and the member release letters.
    ''' </summary>
    Public ShowLocalCoordinateSystem As Boolean = True
    Public Model As JalmeTra.clsModel
    Public oLanguage As LanguageDataBase
    ''' <summary>
    ''' Index into every per-combination array and result set used when drawing results.
    ''' </summary>
    Public CombinationNumber As Integer = 0
    ''' <summary>
    ''' -1 draws no member diagram. 0 to 2 select the forces Fx, Fy, Fz and 3 to 5 the moments Mx,
    ''' My, Mz, and the value also indexes Model.MaxMemberReactions.
    ''' </summary>
    Public SelectedMemberResponse As Integer = -1
    ''' <summary>
    ''' -1 draws no reactions. 0 to 5 select one reaction component in the order FX, FY, FZ, MX, MY,
    ''' MZ.
    ''' </summary>
    Public SelectedReactionResponse As Integer = -1
    ''' <summary>
    ''' DrawGraphics scales deformations so that the largest displacement of the combination is
    ''' drawn 0.01 * DeformationScale * 3 model units long: 0.75 units with the default of 25.
    ''' </summary>
    Public DeformationScale As Double = 25.0
    ''' <summary>
    ''' Multiplier applied to raw displacements by the deformed-shape drawing, recomputed at the
    ''' start of each paint while ShowDeformations is on.
    ''' </summary>
    Public ModifiedDeformationScale As Double

#End Region 'Properties

#Region "Methods"

    ''' <summary>
    ''' Each AddGDIDrawObjects call receives aObjects and the next free id and returns the id after
    ''' its own additions, so ids run consecutively in Model.Elements order. With no model or an
    ''' empty element list the method returns before touching anything, and the previous draw
    ''' objects stay in place.
    ''' </summary>
    Public Sub RefreshItems()
        'Create draw areas
        Dim eElement As Object

        'Created objects
        Dim nId As Integer
        'Visibility filters
        If Model Is Nothing OrElse Model.Elements.Count = 0 Then Exit Sub
        ' Discards the previous draw objects. The element calls that follow fill the array again.
        ReDim aObjects(0)
        ' Rebuilt in the same pass as the draw objects, because DrawGraphics compares supports by
        ' reference against this list.
        SupportsHaveFooting.Clear()
        nId = 0
        For Each eElement In Model.Elements
            ' Select Case True takes the first TypeOf test that matches, so for an object that
            ' matches several, the earlier case wins; clsBeamConcrete is tested before clsMember.
            Select Case True
                Case TypeOf eElement Is clsNode
                    nId = CType(eElement, clsNode).AddGDIDrawObjects(aObjects, nId)
                Case TypeOf eElement Is clsBeamConcrete
                    Dim oNewElement As clsBeamConcrete = CType(eElement, clsBeamConcrete)
                    'Add concrete shape
                    nId = oNewElement.AddGDIDrawObjects(aObjects, nId)
                    'Add concrete bars
                    nId = oNewElement.AddGDIReiforcements(aObjects, nId)
                Case TypeOf eElement Is clsMember
                    nId = CType(eElement, clsMember).AddGDIDrawObjects(aObjects, nId)
                Case TypeOf eElement Is clsColumnFooting
                    Dim oNewElement As clsColumnFooting = CType(eElement, clsColumnFooting)
                    ' The support is recorded before the footing is drawn so that the polygon
                    ' filter can hide the support's own polygons.
                    SupportsHaveFooting.Add(oNewElement.Support)
                    nId = oNewElement.AddGDIDrawObjects(aObjects, nId)
                Case TypeOf eElement Is clsSupport
                    Dim oSupport As clsSupport = CType(eElement, clsSupport)
                    ' ShowShapes is read here, so toggling it affects support shapes only after
                    ' the next RefreshItems.
                    If ShowShapes Then
                        nId = oSupport.AddGDIDrawObjects(aObjects, nId)
                    End If
                Case TypeOf eElement Is clsNodalLoad
                    nId = CType(eElement, clsNodalLoad).AddGDIDrawObjects(aObjects, nId)
                Case TypeOf eElement Is clsForceOnMember
                    nId = CType(eElement, clsForceOnMember).AddGDIDrawObjects(aObjects, nId)
                Case TypeOf eElement Is clsContinuousTrapezoidalLoad
                    Dim oNewElement As clsContinuousTrapezoidalLoad = CType(eElement, clsContinuousTrapezoidalLoad)
                    ' Self-weight loads create no draw objects and are therefore never displayed
                    ' or selectable.
                    If oNewElement.SelfWeight = False Then
                        nId = oNewElement.AddGDIDrawObjects(aObjects, nId)
                    End If
            End Select
        Next
        ' Leaves spare slots beyond the model objects for the rubber-band point and the snap
        ' grid points (61 x 61 at most) that DrawGraphics places ahead of them.
        ReDim aDispObjects(UBound(aObjects) + 3722)
    End Sub

    Public Sub UpdateLanguage()

    End Sub

    ''' <summary>
    ''' Only the border follows the design flag.
    ''' </summary>
    Public Sub SetDesignMode(ByVal bDesignMode As Boolean)
        SetBorder(bDesignMode)
    End Sub

    ''' <summary>
    ''' Gives the control 15 px of padding in design mode and none otherwise.
    ''' </summary>
    Private Sub SetPadding(ByVal bDesignMode As Boolean)
        'Remove component padding, if any
        If bDesignMode = True Then
            Me.Padding = New Padding(15)
        Else
            Me.Padding = New Padding(0)
        End If
    End Sub

    ''' <summary>
    ''' A 3D border marks design mode; at run time the control has no border.
    ''' </summary>
    Private Sub SetBorder(ByVal bDesignMode As Boolean)
        'Set border of component acordingly
        If bDesignMode = True Then
            BorderStyle = BorderStyle.Fixed3D
        Else
            BorderStyle = BorderStyle.None
        End If
    End Sub

    ''' <summary>
    ''' Writes a section header and an empty brace block, each one tab deeper than nLevel. With
    ''' nLevel 0 all three lines start with a single tab.
    ''' </summary>
    Public Sub WriteProperties(ByRef oFile As System.IO.StreamWriter, ByVal nLevel As Integer)
        WriteALine("[View3D]", oFile, nLevel + 1)
        'Begin block
        WriteALine("{", oFile, nLevel + 1)
        'End block
        WriteALine("}", oFile, nLevel + 1)
    End Sub

    ''' <summary>
    ''' Prefixes the text with nLevel tab characters. Zero or a negative level writes the text
    ''' unindented.
    ''' </summary>
    Private Sub WriteALine(ByVal szText As String, ByRef oFile As System.IO.StreamWriter, ByVal nLevel As Integer)
        Dim szIndent As String = ""

        If nLevel > 0 Then
            szIndent = New String(Convert.ToChar(vbTab), nLevel)
        End If
        ' Write a line of text to the file. 
        oFile.WriteLine(szIndent & szText)
    End Sub


    Public Sub AddLoad()

    End Sub

    Public Sub AddSupport(ByVal oPoint As clsPoint3D)

    End Sub

    ''' <summary>
    ''' Appends the polygon straight to the model's element list; nothing is rebuilt or repainted
    ''' here.
    ''' </summary>
    Public Sub AddPolygon(ByVal oPolygon As clsPolygon)
        Model.Elements.Add(oPolygon)
    End Sub

    ''' <summary>
    ''' Builds a polygon from the three points in the order given and appends it to the model. The
    ''' name defaults to an empty string.
    ''' </summary>
    Public Sub AddPolygon(ByVal p1 As clsPoint3D, ByVal p2 As clsPoint3D, ByVal p3 As clsPoint3D, _
                          ByVal oColor As Drawing.Color, Optional ByVal szName As String = "")
        Dim colPoints As New System.Collections.Generic.List(Of ZenneVan.clsPoint3D)
        colPoints.Add(p1)
        colPoints.Add(p2)
        colPoints.Add(p3)

        Dim oNewPolygon As New clsPolygon(colPoints)
        oNewPolygon.Name = szName
        Model.Elements.Add(oNewPolygon)
    End Sub

    ''' <summary>
    ''' Writes a fixed start rotation into aRotMatPrevious, not into aRotMat, so it reaches the
    ''' screen when a work plane is cleared and the WorkPlane setter restores it. It runs from
    ''' View3D_Load. Clearing a work plane sets aRotMatPrevious to Nothing, so this method needs the
    ''' saved matrix to exist when it is called.
    ''' </summary>
    Public Sub Set3DstartRotation()
        aRotMatPrevious(0, 0) = 0.92078624325
        aRotMatPrevious(0, 1) = -0.39003358482
        aRotMatPrevious(0, 2) = -0.0051475169889
        aRotMatPrevious(1, 0) = 0.32025016839
        aRotMatPrevious(1, 1) = 0.7634448046
        aRotMatPrevious(1, 2) = -0.56088489012
        aRotMatPrevious(2, 0) = 0.22269378947
        aRotMatPrevious(2, 1) = 0.51480659769
        aRotMatPrevious(2, 2) = 0.827877794788
    End Sub


    ''' <summary>
    ''' Four-point version of the polygon helper: the points are kept in the order given and the
    ''' polygon is appended to the model.
    ''' </summary>
    Public Sub AddPolygon(ByVal p1 As clsPoint3D, ByVal p2 As clsPoint3D, ByVal p3 As clsPoint3D, _
                          ByVal p4 As clsPoint3D, ByVal oColor As Drawing.Color, _
                          Optional ByVal szName As String = "")
        Dim colPoints As New System.Collections.Generic.List(Of ZenneVan.clsPoint3D)
        colPoints.Add(p1)
        colPoints.Add(p2)
        colPoints.Add(p3)
        colPoints.Add(p4)

        Dim oNewPolygon As New clsPolygon(colPoints)
        oNewPolygon.Name = szName
        Model.Elements.Add(oNewPolygon)
    End Sub

    Public Sub AddCuboid(ByVal oDepthVector As clsVector3D)

    End Sub

    ''' <summary>
    ''' Flags that are combined with Or and tested with And greater than 0. The aliases share bits
    ''' with the base values, so a test for Beam is the same as a test for Member.
    ''' </summary>
    Public Enum SnapModes As Integer
        None = 0
        Coordinates = 1
        EndPoint = 2
        MidPoint = 4
        Node = 8
        GridPoint = 16
        Member = 32
        Support = 64
        NodalForce = 128
        ContinuousLoad = 256
        ' Names the add dialogs use. PointSnap picks a support, whose id the footing needs.
        SingleNode = Node
        ObjectSnapModes_ExistingNodes = Node
        Beam = Member
        PointSnap = Support
    End Enum

    ''' <summary>
    ''' In selection mode, a right click either enters coordinates or opens the cancel menu, and a
    ''' left click over a snap candidate completes the first pending request. Outside selection
    ''' mode, AlwaysAllowSelectObject passes the hovered object to SelectFunction. Every path that
    ''' does not return early then records drag state for rotation, panning or the rubber band.
    ''' </summary>
    Private Sub pic_MouseDown(ByVal sender As Object, _
        ByVal e As System.Windows.Forms.MouseEventArgs) _
        Handles pic.MouseDown
        ' The rectangle's moving corner starts at the click, so a click without movement gives a
        ' zero-size rectangle.
        ptCurrentMouseRelativePosition.X = e.X
        ptCurrentMouseRelativePosition.Y = e.Y
        ' Screen-coordinate baseline for rotation deltas; making current and last equal avoids a
        ' jump on the first move.
        ptLastMousePosit = Me.PointToScreen(New Drawing.Point(e.X, e.Y))
        ptCurrentMousePosit = ptLastMousePosit
        Dim bOverrideClearSelection As Boolean = False
        ' Each comparison needs the modifier state to equal one key exactly. Ctrl+Shift matches
        ' none of them, so that combination clears the selection.
        If Control.ModifierKeys = Keys.Control Or Control.ModifierKeys = Keys.Shift _
        Or Control.ModifierKeys = Keys.Alt Then
            bOverrideClearSelection = True
        End If
        If Not bOverrideClearSelection Then
            ClearSelectionFunction()
        End If
        If _bIsSelectionModeActive Then
            If e.Button = MouseButtons.Right Then
                'Choice
                If (SnapMode And SnapModes.Coordinates) > 0 Then
                    Dim oRequest As clsSnapRequest = _colSnapRequests(0)
                    Dim oForm As frmCoordinates = New frmCoordinates
                    ' The last completed point, if any, is handed to the dialog as its previous
                    ' point.
                    If _colFinishedSnapRequests.Count() > 0 Then
                        Dim oPreviousRequest As clsSnapRequest = _colFinishedSnapRequests(_colFinishedSnapRequests.Count() - 1)
                        oForm.PreviousPoint = oPreviousRequest.SelectedPoint
                    End If
                    oForm.ShowDialog()
                    ' On accept, the dialog's absolute point completes the first request, which
                    ' moves from pending to finished. Completing the last request leaves selection
                    ' mode and calls SnapFinishedFunction.
                    If Not oForm.Cancelled Then
                        oRequest.SelectedPoint = oForm.AbsolutePoint
                        Me._colFinishedSnapRequests.Add(oRequest)
                        Me._colSnapRequests.Remove(oRequest)
                        If _colSnapRequests.Count = 0 Then
                            _bIsSelectionModeActive = False
                            SnapFinishedFunction()
                        End If
                        bMouseDown = False
                    End If
                Else
                    ' Right click without the Coordinates flag offers cancelling the snap.
                    ContextMenuStrip_Cancel.Show(pic, e.Location)

                End If
            ElseIf e.Button = MouseButtons.Left AndAlso (Not oSelectedModelPoint Is Nothing _
            Or Not oSelectedModelMember Is Nothing Or Not oSelectedModelSupport Is Nothing) Then

                ' Completes the first request from the hover state of the last paint: the point,
                ' the member and its nearer end. A hovered support replaces the member as
                ' SelectedObject. Exit Sub skips the drag set-up, so this click never rotates the
                ' view.
                Dim oRequest As clsSnapRequest = _colSnapRequests(0)
                oRequest.SelectedPoint = oSelectedModelPoint
                oRequest.SelectedObject = oSelectedModelMember
                oRequest.SelectedMemberEnd = oSelectedMemberEnd
                If Not oSelectedModelSupport Is Nothing Then
                    oRequest.SelectedObject = oSelectedModelSupport
                End If
                Me._colFinishedSnapRequests.Add(oRequest)
                Me._colSnapRequests.Remove(oRequest)
                If _colSnapRequests.Count = 0 Then
                    _bIsSelectionModeActive = False
                    SnapFinishedFunction()
                End If
                bMouseDown = False
                Exit Sub
            End If
        Else
            ' The checks run in a fixed order and a later non-empty field overrides an earlier
            ' one; a hovered continuous load wins over all the others. If nothing is hovered,
            ' SelectFunction receives Nothing.
            If _bAlwaysAllowSelectObject Then

                Dim oSelectedObject As Object = Nothing
                If Not Me.oSelectedModelMember Is Nothing Then
                    oSelectedObject = Me.oSelectedModelMember
                End If
                If Not Me.oSelectedModelNode Is Nothing Then
                    oSelectedObject = Me.oSelectedModelNode
                End If
                If Not Me.oSelectedModelSupport Is Nothing Then
                    oSelectedObject = Me.oSelectedModelSupport
                End If
                If Not Me.oSelectedModelNodalForce Is Nothing Then
                    oSelectedObject = Me.oSelectedModelNodalForce
                End If
                If Not Me.oSelectedModelForceOnMember Is Nothing Then
                    oSelectedObject = Me.oSelectedModelForceOnMember
                End If
                If Not Me.oSelectedModelContinuousLoad Is Nothing Then
                    oSelectedObject = Me.oSelectedModelContinuousLoad
                End If
                ' The multi-select flag is true when exactly one of Ctrl, Shift or Alt is held,
                ' using the same exact-match rule as above.
                bOverrideClearSelection = False
                If Control.ModifierKeys = Keys.Control Or Control.ModifierKeys = Keys.Shift _
                Or Control.ModifierKeys = Keys.Alt Then
                    bOverrideClearSelection = True
                End If
                SelectFunction(oSelectedObject, bOverrideClearSelection)
            End If
        End If
        ' Recorded for every path that did not exit early. pic_MouseMove uses these values for
        ' rotation, pan and the rectangle anchor.
        bMouseDown = True
        eMouseButton = e.Button
        nCurX = e.X
        nCurY = e.Y
        ' The rectangle anchor is the click position converted to whole pixels.
        ptMouseDownPoint.X = CType(nCurX, Integer)
        ptMouseDownPoint.Y = CType(nCurY, Integer)

    End Sub

    ''' <summary>
    ''' Empties both request lists but leaves IsSelectionModeActive as it is.
    ''' </summary>
    Public Sub ResetSnapRequests()
        _colFinishedSnapRequests.Clear()
        _colSnapRequests.Clear()
    End Sub


    ''' <summary>
    ''' Taking focus on hover sends wheel and Delete key events to this surface.
    ''' </summary>
    Private Sub pic_MouseEnter(ByVal sender As Object, ByVal e As EventArgs) Handles pic.MouseEnter
        pic.Focus()
    End Sub

    ''' <summary>
    ''' Drag handling runs only when no main container is attached. The rectangle and the repaint
    ''' that follow run for every move.
    ''' </summary>
    Private Sub pic_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pic.MouseMove
        Dim nXdiff As Integer
        Dim nYdiff As Integer
        nCurrentMouseX = e.X
        nCurrentMouseY = e.Y
        ptCurrentMousePosit = Me.PointToScreen(New Drawing.Point(e.X, e.Y))
        Dim bDontHandleEventsOtherControl As Boolean = False

        ' An attached main container turns off rotation and panning by drag in this control.
        If Me.oMainContainer Is Nothing Then
            bDontHandleEventsOtherControl = True
        End If
        If bDontHandleEventsOtherControl AndAlso bMouseDown Then

            ' Update transformation values
            nXdiff = CType(e.X - nCurX, Integer)
            nYdiff = CType(e.Y - nCurY, Integer)

            nCurX = e.X
            nCurY = e.Y

            Select Case eMouseButton
                Case MouseButtons.Left
                    ' rotate 
                    spinX += (ptCurrentMousePosit.Y - ptLastMousePosit.Y) / 200.0
                    spinY += (ptCurrentMousePosit.X - ptLastMousePosit.X) / 200.0
                Case MouseButtons.Middle
                    ' move in z direction 
                    nXoffset += nXdiff
                    nZoffset -= nYdiff
                Case Else
            End Select
        End If
        ' The baseline moves on every event, even without a drag, so the next drag starts from the
        ' current position.
        ptLastMousePosit = ptCurrentMousePosit
        ptCurrentMouseRelativePosition.X = e.X
        ptCurrentMouseRelativePosition.Y = e.Y
        ' The rubber band exists only with a work plane and the left button held. In that state
        ' DrawGraphics draws with the plane matrix and ignores the spins from the same drag.
        If bMouseDown And eMouseButton = Windows.Forms.MouseButtons.Left And WorkPlane IsNot Nothing Then
            Dim nXcoord As Integer
            Dim nYcoord As Integer
            Dim nWidth As Integer
            Dim nHeight As Integer

            ' Normalises the two corners into a top-left origin with positive size. A drag from
            ' (100, 80) to (60, 120) gives x 60, y 80, width 40 and height 40.
            nXcoord = Math.Min(ptMouseDownPoint.X, ptCurrentMouseRelativePosition.X)
            nYcoord = Math.Min(ptMouseDownPoint.Y, ptCurrentMouseRelativePosition.Y)
            nWidth = Math.Abs(ptMouseDownPoint.X - ptCurrentMouseRelativePosition.X)
            nHeight = Math.Abs(ptMouseDownPoint.Y - ptCurrentMouseRelativePosition.Y)
            SelectionRectangle = New Drawing.Rectangle(nXcoord, nYcoord, nWidth, nHeight)
        End If
        ' Repaints during drags and whenever hover feedback is wanted; otherwise mouse motion
        ' changes nothing on screen.
        If bMouseDown Or _bIsSelectionModeActive Or _bAlwaysAllowSelectObject Then
            ' redraw 
            pic.Refresh()
        End If
    End Sub

    Private Sub pic_MouseUp(ByVal sender As Object, _
        ByVal e As System.Windows.Forms.MouseEventArgs) _
        Handles pic.MouseUp

        'Send the objects inside the selection rectangle
        If Me.oSelectedModelMembers IsNot Nothing AndAlso Me.oSelectedModelMembers.Count > 0 Then
            For Each oObject As clsGDIDrawObject In oSelectedModelMembers
                ' Selection is keyed by the draw object's Id. An object that is already selected
                ' is sent again only if Ctrl is held; this is a bit test, so Ctrl+Shift counts
                ' here, unlike on mouse-down.
                If Not SelectedObjects.ContainsKey(oObject.Id) Then
                    SelectFunction(oObject, True)
                Else
                    'If the object is already selected, only send it if ctrl key is
                    'pressed
                    If (Control.ModifierKeys And Keys.Control) = Keys.Control Then
                        SelectFunction(oObject, True)
                    End If
                End If
            Next
        End If
        bMouseDown = False
        Me.oSelectedModelMembers.Clear()
        SelectionRectangle = New Drawing.Rectangle
        'Upon ending event, rotation matrix needs to be updated
        If aAbsoluteMatrix IsNot Nothing Then
            aRotMat = aAbsoluteMatrix
        End If
        spinX = 0.0
        spinY = 0.0
        ' redraw 
        pic.Refresh()
    End Sub

    Private Sub pic_MouseWheel(ByVal sender As Object, _
    ByVal e As System.Windows.Forms.MouseEventArgs) _
        Handles pic.MouseWheel
        ' A 120-step wheel notch multiplies the scale by 1.06, for example 70 to 74.2, and a notch
        ' toward the user divides it by about the same amount. Both scales stop at 3.
        nXScaleFactor *= 1.0 + e.Delta / 2000.0
        nZScaleFactor *= 1.0 + e.Delta / 2000.0
        If nXScaleFactor < 3 Then nXScaleFactor = 3
        If nZScaleFactor < 3 Then nZScaleFactor = 3

        Dim oMousePosit As System.Drawing.Point
        oMousePosit = e.Location
        ' Moves each offset away from the cursor by the same fraction, which keeps the model point
        ' under the cursor in place: for a point at screen x, (x - o)(1 + k) + o + (o - x)k equals
        ' x. The vertical case uses the distance from the bottom edge because nZoffset is measured
        ' upward. When a scale is clamped at 3 the point drifts slightly.
        nXoffset = nXoffset + (nXoffset - oMousePosit.X) * _
            (e.Delta / 2000.0)
        nZoffset = nZoffset + (nZoffset - (pic.Height - oMousePosit.Y)) * _
            (e.Delta / 2000.0)
        pic.Refresh()
    End Sub

    ''' <summary>
    ''' Multiplies both scales by the factor, clamped to at least 3. The offsets stay unchanged, so
    ''' the model origin keeps its pixel position, and no repaint is triggered here.
    ''' </summary>
    Public Sub Zoom(ByVal Zoomvalue As Double)
        nXScaleFactor *= Zoomvalue
        nZScaleFactor *= Zoomvalue
        If nXScaleFactor < 3 Then nXScaleFactor = 3
        If nZScaleFactor < 3 Then nZScaleFactor = 3
    End Sub

    ''' <summary>
    ''' Nothing is drawn until the viewer state is Started.
    ''' </summary>
    Private Sub pic_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles pic.Paint
        Dim g As Drawing.Graphics = e.Graphics
        If _eViewerState = ViewerStates.Started Then
            DrawGraphics(g)
        End If
        g = Nothing
    End Sub

    ''' <summary>
    ''' Draws one frame in five steps: choose the view matrix, rotate every draw object, filter the
    ''' visible ones into aDispObjects, sort them by depth, then draw them with mouse hit-testing
    ''' and finish with highlights. The hover fields are rebuilt during this pass, and
    ''' aAbsoluteMatrix is left holding the matrix that mouse-up will commit. The Graphics transform
    ''' is reset by every DrawText call.
    ''' </summary>
    Public Sub DrawGraphics(ByVal g As Drawing.Graphics)
        ' For example, a maximum deformation of 0.005 with DeformationScale 25 gives 0.01 * 25 *
        ' 600 = 150, which draws that largest displacement 0.75 model units long.
        If ShowDeformations Then
            If MaximumGlobalAbsoluteDeformations(CombinationNumber) = 0 Then
                ModifiedDeformationScale = 1
            Else
                ModifiedDeformationScale = 0.01 _
                * (DeformationScale) _
              * (3 / MaximumGlobalAbsoluteDeformations(CombinationNumber))
            End If
        End If

        ' Index of the last filled display slot; -1 means empty.
        Dim nUpper As Integer = -1

        'Code for antialiasing
        g.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias

        ' Always-select mode overrides any snap mode on each paint.
        If Me._bAlwaysAllowSelectObject Then
            Me._eSnapMode = SnapModes.Node Or SnapModes.Member Or SnapModes.Support Or SnapModes.NodalForce Or SnapModes.ContinuousLoad
        End If

        ' The first pending request sets the snap mode on every paint, so the mode follows the
        ' queue as requests complete.
        If _bIsSelectionModeActive Then
            Dim oRequest As clsSnapRequest = _colSnapRequests(0)
            _eSnapMode = oRequest.SnapMode
            ' Needs at least one finished request. The last picked point becomes a blue filled
            ' marker in slot 0, and the drawing loop later joins it to the mouse with a line.
            If oRequest.ShowRubberBand And Me._colFinishedSnapRequests.Count > 0 Then
                'Get last selected point and draw a rubber band from this point
                'Retrieve last selected snap point
                Dim oLastSnapPoint As clsPoint3D = _colFinishedSnapRequests(_colFinishedSnapRequests.Count() - 1).SelectedPoint
                Dim roSnapPoint As New clsSnapPoint
                roSnapPoint.Color = Drawing.Color.Blue
                roSnapPoint.Points.Add(oLastSnapPoint)
                roSnapPoint.Radius = 3
                roSnapPoint.Filled = True
                nUpper = 0
                aDispObjects(nUpper) = roSnapPoint
            End If
        End If

        ' A work plane fixes the view to the plane's matrix, and the grid points are appended
        ' after slot nUpper.
        If _oWorkPlane IsNot Nothing Then
            aAbsoluteMatrix = _oWorkPlane.GetPlaneTransformationMatrix()
            'Create grid points
            nUpper = CreateSnapGrid(g, aDispObjects, nUpper, aAbsoluteMatrix)

        Else
            ' Free view: the drag spins applied on top of the committed rotation.
            Dim aCurMatrix(,) As Double = GetRotationMatrix(spinX, spinY)
            aAbsoluteMatrix = MatrixMultiply(aCurMatrix, aRotMat)
        End If
        'Create axis system

        Dim n2dUpper As Integer = 0
        If nUpper > -1 Then
            n2dUpper = nUpper
        End If
        ' Global axis triad at a fixed spot 40 px from the bottom-left corner, with 25 px axes.
        DrawAxisSystem(g, aAbsoluteMatrix, _
        New Drawing.Point(40, pic.Height - 40), 25.0, True)
        Dim nObject As Integer
        'Calculate the average position vector for each object
        For nObject = LBound(aObjects) To UBound(aObjects)
            If Not aObjects(nObject) Is Nothing Then
                aObjects(nObject).SetRotatedPoints(aAbsoluteMatrix, _
                _oRotationPivotPoint)
            End If
        Next nObject

        ' Filter pass: decides per type whether an object is visible, marks whether it lies on the
        ' current plane and appends it to aDispObjects.
        For nObject = LBound(aObjects) To UBound(aObjects)
            Dim oBaseObject As clsGDIDrawObject = aObjects(nObject)
            If Not oBaseObject Is Nothing Then
                Select Case True
                    Case TypeOf oBaseObject Is clsPolygon
                        Dim oDispObj As clsPolygon = CType(oBaseObject, clsPolygon)
                        If ShowShapes Then
                            Dim bMemberBelongsToFooting As Boolean = False
                            Dim bShowObject As Boolean = False
                            ' Without a work plane every polygon counts as on the plane.
                            If _oWorkPlane Is Nothing Then
                                oDispObj.IsOnCurrentPlane = True
                                bShowObject = True
                                'Supports that carry a footing are drawn by the footing
                                If TypeOf oDispObj.ModelElementReference Is clsSupport Then
                                    For Each oFootingSupport As clsSupport In SupportsHaveFooting
                                        If oFootingSupport Is oDispObj.ModelElementReference Then
                                            bMemberBelongsToFooting = True
                                            Exit For
                                        End If
                                    Next
                                End If
                            Else
                                Dim bIsOnPlane As Boolean = False
                                ' A polygon is on the plane when its owning member has both ends
                                ' on it, its support's location is on it, or its footing's target
                                ' node is on it. Polygons owned by other element types stay off
                                ' the plane.
                                If TypeOf oDispObj.ModelElementReference Is clsMember Then
                                    Dim oMember As clsMember = CType(oDispObj.ModelElementReference, clsMember)
                                    bIsOnPlane = _oWorkPlane.IsPointOnPlane(oMember.StartPoint) And _oWorkPlane.IsPointOnPlane(oMember.EndPoint)
                                End If
                                If TypeOf oDispObj.ModelElementReference Is clsSupport Then
                                    Dim oSupport As clsSupport = CType(oDispObj.ModelElementReference, clsSupport)
                                    bIsOnPlane = _oWorkPlane.IsPointOnPlane(oSupport.Location)
                                    For Each oFootingSupport As clsSupport In SupportsHaveFooting
                                        If oFootingSupport Is oSupport Then
                                            bMemberBelongsToFooting = True
                                            Exit For
                                        End If
                                    Next
                                End If
                                If TypeOf oDispObj.ModelElementReference Is clsColumnFooting Then
                                    Dim oFooting As clsColumnFooting = CType(oDispObj.ModelElementReference, clsColumnFooting)
                                    bIsOnPlane = _oWorkPlane.IsPointOnPlane(oFooting.Support.TargetNode.Location)
                                End If
                                oDispObj.IsOnCurrentPlane = bIsOnPlane
                                If bIsOnPlane Then
                                    bShowObject = True
                                ElseIf _bShowOffPlaneElements Then
                                    bShowObject = True
                                Else
                                    bShowObject = False
                                End If
                            End If
                            Dim bPassCullingTest As Boolean = False
                            ' Supports that carry a footing are hidden even if the plane or
                            ' culling tests would show them.
                            If bMemberBelongsToFooting Then
                                bShowObject = False
                            End If
                            If bShowObject Then
                                'Check to see if object has to be culled out
                                'Get object normal vector
                                oDispObj.SetNormalVector(True)
                                If _eCullingMode = clsSection.CullingModes.AlwaysSee Or oBaseObject.ShowAlways Then
                                    bPassCullingTest = True
                                ElseIf _eCullingMode = clsSection.CullingModes.ShowExterior Then
                                    ' Under ShowExterior, a polygon with normal j of -0.3 passes
                                    ' and one with 0.2 is culled.
                                    If oDispObj.NormalVector.j <= 0.0 Then
                                        bPassCullingTest = True
                                    End If
                                ElseIf _eCullingMode = clsSection.CullingModes.ShowInterior Then
                                    If oDispObj.NormalVector.j >= 0.0 Then
                                        bPassCullingTest = True
                                    End If
                                End If
                            End If
                            If bPassCullingTest = True Then
                                nUpper += 1
                                aDispObjects(nUpper) = oBaseObject
                            End If
                        End If
                    Case TypeOf oBaseObject Is clsMemberLine
                        Dim oDispObject As clsMemberLine
                        oDispObject = CType(oBaseObject, clsMemberLine)
                        'Check if it is contained by the current workplane or if it is on it
                        Dim bShowObject As Boolean = False
                        ' Member lines without a work plane are always shown.
                        If _oWorkPlane Is Nothing Then
                            bShowObject = True
                            oDispObject.IsOnCurrentPlane = True
                        Else

                            ' A member line is on the plane only when both of its end points are.
                            Dim bMemberOnCurrentPlane As Boolean = _oWorkPlane.IsPointOnPlane(oDispObject.Points(0)) _
                            And _oWorkPlane.IsPointOnPlane(oDispObject.Points(1))

                            oDispObject.IsOnCurrentPlane = bMemberOnCurrentPlane

                            If _bShowOffPlaneElements Or _
                                oDispObject.IsOnCurrentPlane Then
                                bShowObject = True
                            End If
                        End If
                        If bShowObject Then
                            nUpper += 1
                            aDispObjects(nUpper) = oBaseObject
                        End If
                    ' Rebars count as on the plane when their footing's node or their beam's two
                    ' ends lie on it. Rebars of any other owner are never on the plane and show
                    ' only with ShowOffPlaneElements.
                    Case TypeOf oBaseObject Is clsReinforcementBar
                        If ShowShapes Then
                            Dim oDispObject As clsReinforcementBar
                            oDispObject = CType(oBaseObject, clsReinforcementBar)
                            'Check if it is contained by the current workplane or if it is on it
                            Dim bBelogsToCurrentPlane As Boolean
                            Dim bShowObject As Boolean = False
                            If _oWorkPlane Is Nothing Then
                                bShowObject = True
                                oDispObject.IsOnCurrentPlane = True
                            Else
                                If TypeOf oDispObject.ModelElementReference Is clsColumnFooting Then
                                    Dim oFooting As clsColumnFooting = CType(oDispObject.ModelElementReference, clsColumnFooting)
                                    bBelogsToCurrentPlane = _oWorkPlane.IsPointOnPlane(oFooting.Support.TargetNode.Location)
                                End If
                                If TypeOf oDispObject.ModelElementReference Is clsBeamConcrete Then
                                    Dim oMember As clsBeamConcrete = CType(oDispObject.ModelElementReference, clsBeamConcrete)
                                    bBelogsToCurrentPlane = _oWorkPlane.IsPointOnPlane(oMember.StartPoint) And _oWorkPlane.IsPointOnPlane(oMember.EndPoint)
                                End If

                                If _bShowOffPlaneElements Or _
                                    bBelogsToCurrentPlane Then
                                    bShowObject = True
                                End If
                            End If
                            If bShowObject Then
                                nUpper += 1
                                aDispObjects(nUpper) = oBaseObject
                            End If
                        End If
                    ' Axis systems are tested by their origin point only.
                    Case TypeOf oBaseObject Is clsAxisSystem
                        If ShowLocalCoordinateSystem Then
                            Dim oDispObject As clsAxisSystem
                            oDispObject = CType(oBaseObject, clsAxisSystem)
                            'Check if it is contained by the current workplane or if it is on it
                            Dim bShowObject As Boolean = False
                            If _oWorkPlane Is Nothing Then
                                bShowObject = True
                                oDispObject.IsOnCurrentPlane = True
                            Else
                                Dim bAxisOnCurrentPlane As Boolean = _oWorkPlane.IsPointOnPlane(oDispObject.Points(0))

                                If _bShowOffPlaneElements Or _
                                    bAxisOnCurrentPlane Then
                                    bShowObject = True
                                End If
                            End If
                            If bShowObject Then
                                nUpper += 1
                                aDispObjects(nUpper) = oBaseObject
                            End If
                        End If
                    Case TypeOf oBaseObject Is clsDrawNode
                        Dim oDispNode As clsDrawNode = CType(oBaseObject, clsDrawNode)
                        'Check if it is contained by the current workplane or if it is on it
                        Dim bShowObject As Boolean = False
                        ' Invisible nodes are skipped before any plane test.
                        If oDispNode.Visible Then
                            If _oWorkPlane Is Nothing Then
                                bShowObject = True
                                oDispNode.IsOnCurrentPlane = True
                            Else
                                oDispNode.IsOnCurrentPlane = _oWorkPlane.IsPointOnPlane(oDispNode.Points(0))

                                If _bShowOffPlaneElements Or _
                                    oDispNode.IsOnCurrentPlane Then
                                    bShowObject = True
                                End If
                            End If
                        End If
                        If bShowObject Then
                            nUpper += 1
                            aDispObjects(nUpper) = oBaseObject
                        End If
                    Case TypeOf oBaseObject Is clsGridPoint
                        'Here the rule that Grid points must be visible only if
                        'they are inside the workplane will be broken for effects
                        'of providing the user with a more robust CAD tool
                        nUpper += 1
                        aDispObjects(nUpper) = oBaseObject

                    ' Supports off the current plane are never shown, whatever
                    ' ShowOffPlaneElements says.
                    Case TypeOf oBaseObject Is clsDrawSupport
                        Dim oDispObject As clsDrawSupport = CType(oBaseObject, clsDrawSupport)
                        Dim bShowObject As Boolean = False
                        If _oWorkPlane Is Nothing Then
                            bShowObject = True
                            oDispObject.IsOnCurrentPlane = True
                        Else
                            oDispObject.IsOnCurrentPlane = _oWorkPlane.IsPointOnPlane(oDispObject.Points(0))
                            If oDispObject.IsOnCurrentPlane Then
                                bShowObject = True
                            End If
                        End If
                        If bShowObject Then
                            nUpper += 1
                            aDispObjects(nUpper) = oBaseObject
                        End If
                    ' Point loads are tested by their application point and, like supports, are
                    ' never shown off the plane.
                    Case TypeOf oBaseObject Is clsDrawNodalForce OrElse TypeOf oBaseObject Is clsDrawForceOnMember
                        If ShowLoads Then
                            Dim oDispLoad As clsGDIDrawObject = oBaseObject
                            Dim bShowObject As Boolean = False
                            If _oWorkPlane Is Nothing Then
                                bShowObject = True
                                oDispLoad.IsOnCurrentPlane = True
                            Else
                                oDispLoad.IsOnCurrentPlane = _oWorkPlane.IsPointOnPlane(oDispLoad.Points(0))

                                If oDispLoad.IsOnCurrentPlane Then
                                    bShowObject = True
                                End If
                            End If
                            If bShowObject Then
                                nUpper += 1
                                aDispObjects(nUpper) = oBaseObject
                            End If
                        End If
                    ' Continuous loads need both ends on the plane, and invisible ones are
                    ' skipped.
                    Case TypeOf oBaseObject Is clsDrawContinuousConstantLoad OrElse TypeOf oBaseObject Is clsDrawContinuousTrapezoidalLoad
                        If ShowLoads Then
                            Dim oDispLoad As clsDrawContinuousLoad = CType(oBaseObject, clsDrawContinuousLoad)
                            Dim bShowObject As Boolean = False
                            If oDispLoad.Visible Then
                                If _oWorkPlane Is Nothing Then
                                    bShowObject = True
                                    oDispLoad.IsOnCurrentPlane = True
                                Else
                                    oDispLoad.IsOnCurrentPlane = _oWorkPlane.IsPointOnPlane(oDispLoad.Points(0)) _
                                    And _oWorkPlane.IsPointOnPlane(oDispLoad.Points(1))

                                    If oDispLoad.IsOnCurrentPlane Then
                                        bShowObject = True
                                    End If
                                End If
                            End If
                            If bShowObject Then
                                nUpper += 1
                                aDispObjects(nUpper) = oBaseObject
                            End If
                        End If
                End Select
            End If
        Next nObject
        'Finally, set depth average for all shapes
        For nObject = 0 To nUpper
            ' Depth averages are computed for every filled slot, grid points included; the sort
            ' that follows orders by them.
            If Not aDispObjects(nObject) Is Nothing Then
                aDispObjects(nObject).SetDepthAverage()
            End If
        Next

        'Sort according to depth
        clsObjectQuickSort.QuickSort(n2dUpper, nUpper, aDispObjects, False)

        'Start drawing objects
        Dim nLastMinDist As Double = 100000000.0
        ' Clears the hover state of the previous paint, so only candidates found in this pass can
        ' be picked.
        oClosestPoint = New Drawing.Point
        oSelectedModelPoint = Nothing
        oSelectedModelMember = Nothing
        oSelectedMemberEnd = 0
        oSelectedModelNode = Nothing
        oSelectedModelSupport = Nothing
        oSelectedModelNodalForce = Nothing
        oSelectedModelForceOnMember = Nothing
        oSelectedModelContinuousLoad = Nothing
        ' Drawing pass. nLastMinDist is shared by all object types, so the overall nearest
        ' candidate wins. Comparisons are strict, so on a tie the object drawn earlier keeps the
        ' pick.
        For nObject = 0 To nUpper
            Dim oBaseObject As clsGDIDrawObject = aDispObjects(nObject)
            ' Hit-test point in control coordinates, matching the projected screen points.
            Dim ptMousePosit As New Drawing.Point(nCurrentMouseX, nCurrentMouseY)
            Dim bDrawMember As Boolean = True
            Select Case True
                Case TypeOf oBaseObject Is clsPolygon
                    Dim oDispObj As clsPolygon = CType(oBaseObject, clsPolygon)
                    'Get drawing points
                    Dim aViewPoints(oDispObj.Points.Count() - 1) As Drawing.Point
                    Dim nPoint As Integer = 0
                    For Each oPoint As clsPoint3D In oDispObj.Points
                        ' Projects each vertex with the view offsets and scales, flipping z so
                        ' that up is up on screen.
                        Dim oDrawPoint As Drawing.Point = New Drawing.Point(oPoint.rotx * nXScaleFactor + nXoffset, _
                        pic.Height - (oPoint.rotz * nZScaleFactor + nZoffset))
                        aViewPoints(nPoint) = oDrawPoint
                        nPoint += 1
                    Next oPoint
                    'Get opacity value
                    Dim nOpacity As Integer = 255
                    ' Transparent mode uses alpha 100, and off-plane polygons keep 30 % of it: 100
                    ' becomes 30, and 255 becomes 76.
                    If _eShademode = eShademodes.Transparent Then
                        nOpacity = 100
                    End If
                    If oDispObj.IsOnCurrentPlane = False And Not _oWorkPlane Is Nothing Then
                        nOpacity = CType((nOpacity * 0.3), Integer)
                    End If
                    Dim oColor As Drawing.Color = New Drawing.Color
                    ' Polygons look up the selection by their model element's Id, unlike member
                    ' lines, nodes and supports, which use the draw object's Id.
                    If Not _oSelectedObjects Is Nothing Then
                        If _oSelectedObjects.ContainsKey(oDispObj.ModelElementReference.Id) Then
                            oColor = Drawing.Color.Red
                        Else
                            oColor = oDispObj.Color
                        End If
                    Else
                        oColor = oDispObj.Color
                    End If
                    ' Shades the base or selection colour by the angle between the model's light
                    ' vector and the polygon normal.
                    Dim oShadedColor As Drawing.Color = _
                    Me.GetLightColor(oColor, _
                    Model.LightVector, oDispObj.NormalVector, nOpacity)
                    Dim oMainBrush As Drawing.SolidBrush = _
                    New Drawing.SolidBrush(oShadedColor)
                    g.FillPolygon(oMainBrush, aViewPoints)
                    oMainBrush.Dispose()
                ' Local axis system: point 0 is the origin and points 1 to 3 are the tips of the
                ' X, Y and Z axes.
                Case TypeOf oBaseObject Is clsAxisSystem
                    Dim oDispObject As clsAxisSystem = CType(oBaseObject, clsAxisSystem)
                    Dim oVertex1 As New clsPoint3D
                    Dim oVertex2 As New clsPoint3D
                    Dim oVertex3 As New clsPoint3D
                    Dim oPoint1 As New Drawing.Point(oDispObject.Points(0).rotx * nXScaleFactor + nXoffset, _
                            pic.Height - (oDispObject.Points(0).rotz * nZScaleFactor + nZoffset))
                    Dim oPoint2 As New Drawing.Point(oDispObject.Points(1).rotx * nXScaleFactor + nXoffset, _
                         pic.Height - (oDispObject.Points(1).rotz * nZScaleFactor + nZoffset))
                    Dim oPoint3 As New Drawing.Point(oDispObject.Points(2).rotx * nXScaleFactor + nXoffset, _
                     pic.Height - (oDispObject.Points(2).rotz * nZScaleFactor + nZoffset))
                    Dim oPoint4 As New Drawing.Point(oDispObject.Points(3).rotx * nXScaleFactor + nXoffset, _
                     pic.Height - (oDispObject.Points(3).rotz * nZScaleFactor + nZoffset))
                    'Draw axis
                    g.DrawLine(New Drawing.Pen(Drawing.Color.Red), oPoint1.X, oPoint1.Y, oPoint2.X, oPoint2.Y)
                    g.DrawLine(New Drawing.Pen(Drawing.Color.Green), oPoint1.X, oPoint1.Y, oPoint3.X, oPoint3.Y)
                    g.DrawLine(New Drawing.Pen(Drawing.Color.Blue), oPoint1.X, oPoint1.Y, oPoint4.X, oPoint4.Y)
                    'Draw annotations
                    Dim oLabelsFont As New Drawing.Font("Sans", FontSize)
                    Dim oLabelsFormat As New Drawing.StringFormat
                    oLabelsFormat.LineAlignment = Drawing.StringAlignment.Far
                    oLabelsFormat.Alignment = Drawing.StringAlignment.Far
                    g.DrawString("X", oLabelsFont, New Drawing.SolidBrush(Drawing.Color.Red), _
                    oPoint2.X, oPoint2.Y, oLabelsFormat)
                    g.DrawString("Y", oLabelsFont, New Drawing.SolidBrush(Drawing.Color.Green), _
                    oPoint3.X, oPoint3.Y, oLabelsFormat)
                    g.DrawString("Z", oLabelsFont, New Drawing.SolidBrush(Drawing.Color.Blue), _
                     oPoint4.X, oPoint4.Y, oLabelsFormat)
                    oLabelsFont.Dispose()
                Case TypeOf oBaseObject Is clsMemberLine
                    Dim oMemberColor As System.Drawing.Color = Drawing.Color.Black
                    Dim oDispObj As clsMemberLine = CType(oBaseObject, clsMemberLine)
                    ' A member line's model element must be a clsMember; its releases, base and
                    ' name are read below.
                    Dim oMember As clsMember = CType(oDispObj.ModelElementReference, clsMember)

                    'Get drawing points
                    Dim oStartViewPoint As New Drawing.Point(oDispObj.Points(0).rotx * nXScaleFactor + nXoffset, _
                    pic.Height - (oDispObj.Points(0).rotz * nZScaleFactor + nZoffset))
                    Dim oEndViewPoint As New Drawing.Point(oDispObj.Points(1).rotx * nXScaleFactor + nXoffset, _
                    pic.Height - (oDispObj.Points(1).rotz * nZScaleFactor + nZoffset))

                    ' Screen end points are stored on the draw object for the highlight pass and
                    ' the rectangle test.
                    oDispObj.ScreenStartPoint = oStartViewPoint
                    oDispObj.ScreenEndPoint = oEndViewPoint

                    'Draw member
                    Dim oMemberBrushColor As Drawing.Color = Drawing.Color.Black

                    ' With a work plane, off-plane members are drawn black at alpha 50.
                    If oDispObj.IsOnCurrentPlane = False And Not _oWorkPlane Is Nothing Then
                        oMemberBrushColor = Drawing.Color.FromArgb(50, 0, 0, 0)
                    End If

                    ' A selected member is drawn red, and its name label turns red as well.
                    If Not _oSelectedObjects Is Nothing AndAlso _oSelectedObjects.ContainsKey(oDispObj.Id) Then
                        oMemberBrushColor = Drawing.Color.Red
                        oMemberColor = Drawing.Color.Red
                    End If

                    g.DrawLine(New Drawing.Pen(oMemberBrushColor, 4), oStartViewPoint.X, oStartViewPoint.Y, _
                    oEndViewPoint.X, oEndViewPoint.Y)

                    'Draw deformed shape if results are available
                    If ShowDeformations And _bResultsAreValid Then
                        ' The deformed shape is drawn over the member line, which requires the
                        ' member to be a clsBeam.
                        DrawDeformedMember(g, CType(oMember, clsBeam), aAbsoluteMatrix, CombinationNumber)
                    End If

                    If SelectedMemberResponse <> -1 And _bResultsAreValid Then
                        DrawMemberResponse(g, oDispObj, aAbsoluteMatrix, CombinationNumber)
                    End If

                    'Draw member label
                    Dim oLabelPoint As New Drawing.Point
                    oLabelPoint.X = CType((oEndViewPoint.X + oStartViewPoint.X) / 2.0, Integer)
                    oLabelPoint.Y = CType((oEndViewPoint.Y + oStartViewPoint.Y) / 2.0, Integer)
                    If ShowLocalCoordinateSystem Then
                        'rotate to member vector coordinates and move to mid point
                        Dim aLocalToAbsoluteMatrix(2, 2) As Double
                        aLocalToAbsoluteMatrix(0, 0) = oMember.SpaceBase(0).i
                        aLocalToAbsoluteMatrix(1, 0) = oMember.SpaceBase(0).j
                        aLocalToAbsoluteMatrix(2, 0) = oMember.SpaceBase(0).k
                        aLocalToAbsoluteMatrix(0, 1) = oMember.SpaceBase(1).i
                        aLocalToAbsoluteMatrix(1, 1) = oMember.SpaceBase(1).j
                        aLocalToAbsoluteMatrix(2, 1) = oMember.SpaceBase(1).k
                        aLocalToAbsoluteMatrix(0, 2) = oMember.SpaceBase(2).i
                        aLocalToAbsoluteMatrix(1, 2) = oMember.SpaceBase(2).j
                        aLocalToAbsoluteMatrix(2, 2) = oMember.SpaceBase(2).k

                        'Get member absolute vector
                        Dim aMemberLocalToAbsoluteMatrix(,) As Double = MatrixMultiply(aAbsoluteMatrix, aLocalToAbsoluteMatrix)
                        Dim oDrawingAbsoluteVector As New clsVector2D(oEndViewPoint.X - oStartViewPoint.X, oEndViewPoint.Y - oStartViewPoint.Y, False)
                        ' The local triad sits a quarter of the way along the member on screen: 50
                        ' px from the start of a 200 px member.
                        Dim nAxisLength As Double = oDrawingAbsoluteVector.Length() / 4.0
                        If oDrawingAbsoluteVector.Length > 0.0 Then
                            oDrawingAbsoluteVector.Normalize()
                        End If

                        Dim oMemberCenter As New Drawing.Point(oStartViewPoint.X + nAxisLength * oDrawingAbsoluteVector.i, _
                        oStartViewPoint.Y + nAxisLength * oDrawingAbsoluteVector.j)

                        DrawAxisSystem(g, aMemberLocalToAbsoluteMatrix, oMemberCenter, 25.0, False)


                    End If
                    If ShowLocalCoordinateSystem Then
                        'Display member releases, if any
                        'Get release codes
                        'Start node
                        Dim szStartRelease1 As String = ""
                        Dim szStartRelease2 As String = ""
                        Dim szStartRelease3 As String = ""
                        'End node
                        Dim szEndRelease1 As String = ""
                        Dim szEndRelease2 As String = ""
                        Dim szEndRelease3 As String = ""
                        ' Release indices 0 to 2 add T and 3 to 5 add R, one label per local axis,
                        ' so a label can read "", "T", "R" or "TR".
                        If oMember.StartRelease.GetRelease(0) = True Then
                            szStartRelease1 = "T"
                        End If
                        If oMember.StartRelease.GetRelease(3) = True Then
                            szStartRelease1 &= "R"
                        End If
                        If oMember.StartRelease.GetRelease(1) = True Then
                            szStartRelease2 = "T"
                        End If
                        If oMember.StartRelease.GetRelease(4) = True Then
                            szStartRelease2 &= "R"
                        End If
                        If oMember.StartRelease.GetRelease(2) = True Then
                            szStartRelease3 = "T"
                        End If
                        If oMember.StartRelease.GetRelease(5) = True Then
                            szStartRelease3 &= "R"
                        End If
                        If oMember.EndRelease.GetRelease(0) = True Then
                            szEndRelease1 = "T"
                        End If
                        If oMember.EndRelease.GetRelease(3) = True Then
                            szEndRelease1 &= "R"
                        End If
                        If oMember.EndRelease.GetRelease(1) = True Then
                            szEndRelease2 = "T"
                        End If
                        If oMember.EndRelease.GetRelease(4) = True Then
                            szEndRelease2 &= "R"
                        End If
                        If oMember.EndRelease.GetRelease(2) = True Then
                            szEndRelease3 = "T"
                        End If
                        If oMember.EndRelease.GetRelease(5) = True Then
                            szEndRelease3 &= "R"
                        End If
                        Dim oReleaseColor As System.Drawing.Color = Drawing.Color.FromArgb(255, 240, 116, 28)
                        Dim oStringFormat As New System.Drawing.StringFormat
                        oStringFormat.Alignment = Drawing.StringAlignment.Center
                        oStringFormat.LineAlignment = Drawing.StringAlignment.Center

                        'Display at start
                        'Get unitary vector from end point to start point
                        Dim nXdif As Double = oEndViewPoint.X - oStartViewPoint.X
                        Dim nYdif As Double = oEndViewPoint.Y - oStartViewPoint.Y
                        Dim nLength As Double = Math.Sqrt((nXdif ^ 2) + (nYdif ^ 2))
                        Dim nXUnit As Integer
                        Dim nYUnit As Integer
                        ' A zero-length member leaves the units at 0, so every label stacks on the
                        ' end points.
                        If nLength > 0 Then
                            nXUnit = CType(nXdif / nLength * 18, Integer)
                            nYUnit = CType(nYdif / nLength * 18, Integer)
                        End If
                        Dim oFirstLabel1Position As New Drawing.Point
                        Dim oFirstLabel2Position As New Drawing.Point
                        Dim oFirstLabel3Position As New Drawing.Point
                        Dim oSecondLabel1Position As New Drawing.Point
                        Dim oSecondLabel2Position As New Drawing.Point
                        Dim oSecondLabel3Position As New Drawing.Point

                        oFirstLabel1Position.X = oStartViewPoint.X + nXUnit * 2
                        oFirstLabel1Position.Y = oStartViewPoint.Y + nYUnit * 2
                        oFirstLabel2Position.X = oStartViewPoint.X + nXUnit * 3
                        oFirstLabel2Position.Y = oStartViewPoint.Y + nYUnit * 3
                        oFirstLabel3Position.X = oStartViewPoint.X + nXUnit * 4
                        oFirstLabel3Position.Y = oStartViewPoint.Y + nYUnit * 4
                        oSecondLabel1Position.X = oEndViewPoint.X - nXUnit * 2
                        oSecondLabel1Position.Y = oEndViewPoint.Y - nYUnit * 2
                        oSecondLabel2Position.X = oEndViewPoint.X - nXUnit * 3
                        oSecondLabel2Position.Y = oEndViewPoint.Y - nYUnit * 3
                        oSecondLabel3Position.X = oEndViewPoint.X - nXUnit * 4
                        oSecondLabel3Position.Y = oEndViewPoint.Y - nYUnit * 4

                        ' The angle is kept within -90 to 90 degrees, so the labels never read
                        ' upside down.
                        Dim nRotationAngle As Double = GetRotationAngle(oStartViewPoint, oEndViewPoint)

                        'Rotate element
                        Dim nNewLabelOffset As Double
                        ' A -20 offset moves the release labels 20 px to one side of the member;
                        ' names use +20, which puts them on the other side.
                        nNewLabelOffset = -20
                        oFirstLabel1Position = GetRotatedLocation(nRotationAngle, nNewLabelOffset, oFirstLabel1Position)
                        oFirstLabel2Position = GetRotatedLocation(nRotationAngle, nNewLabelOffset, oFirstLabel2Position)
                        oFirstLabel3Position = GetRotatedLocation(nRotationAngle, nNewLabelOffset, oFirstLabel3Position)
                        oSecondLabel1Position = GetRotatedLocation(nRotationAngle, nNewLabelOffset, oSecondLabel1Position)
                        oSecondLabel2Position = GetRotatedLocation(nRotationAngle, nNewLabelOffset, oSecondLabel2Position)
                        oSecondLabel3Position = GetRotatedLocation(nRotationAngle, nNewLabelOffset, oSecondLabel3Position)

                        'Draw main text
                        DrawText(g, szStartRelease1, "Sans", 9, oFirstLabel1Position.X, _
                            oFirstLabel1Position.Y, System.Drawing.Color.Red, nRotationAngle, oStringFormat)
                        DrawText(g, szStartRelease2, "Sans", 9, oFirstLabel2Position.X, _
                            oFirstLabel2Position.Y, System.Drawing.Color.Green, nRotationAngle, oStringFormat)
                        DrawText(g, szStartRelease3, "Sans", 9, oFirstLabel3Position.X, _
                            oFirstLabel3Position.Y, System.Drawing.Color.Blue, nRotationAngle, oStringFormat)

                        'Display at end
                        DrawText(g, szEndRelease1, "Sans", 9, oSecondLabel1Position.X, _
                            oSecondLabel1Position.Y, System.Drawing.Color.Red, nRotationAngle, oStringFormat)
                        DrawText(g, szEndRelease2, "Sans", 9, oSecondLabel2Position.X, _
                            oSecondLabel2Position.Y, System.Drawing.Color.Green, nRotationAngle, oStringFormat)
                        DrawText(g, szEndRelease3, "Sans", 9, oSecondLabel3Position.X, _
                            oSecondLabel3Position.Y, System.Drawing.Color.Blue, nRotationAngle, oStringFormat)
                    End If

                    ' Member names sit nForceHeadLength (20 px) off the midpoint, perpendicular to
                    ' the member.
                    If ShowMemberNames Then
                        'Rotate for better viewing at runtime
                        Dim nTextRotationAngle As Double = GetRotationAngle(oStartViewPoint, oEndViewPoint)
                        '''''''''''''''''''''''TextSection''''''''''''''''''
                        Dim oPosition As System.Drawing.Point = GetRotatedLocation(nTextRotationAngle, nForceHeadLength, oLabelPoint)
                        Dim oTextFormat As New Drawing.StringFormat
                        oTextFormat.Alignment = Drawing.StringAlignment.Center
                        oTextFormat.LineAlignment = Drawing.StringAlignment.Center

                        DrawText(g, oMember.Name, "Sans", FontSize, oPosition.X, oPosition.Y, oMemberColor, nTextRotationAngle, oTextFormat)
                    End If

                    'Draw snap points
                    If (_bIsSelectionModeActive Or _bAlwaysAllowSelectObject) And oDispObj.IsOnCurrentPlane Then
                        'End Point
                        If (SnapMode And SnapModes.EndPoint) > 0 Then
                            ' Both ends compete with every other candidate; the nearer one within
                            ' 10 px replaces the current pick.
                            Dim nDistToFirstPoint As Double = GetDistance(oStartViewPoint, ptMousePosit)
                            If nDistToFirstPoint < SnapTolerance Then
                                If nDistToFirstPoint < nLastMinDist Then
                                    nLastMinDist = nDistToFirstPoint
                                    oClosestPoint = oStartViewPoint
                                    oSelectedModelPoint = oDispObj.Points(0)
                                End If
                            End If
                            Dim nDistToSecondPoint As Double = GetDistance(oEndViewPoint, ptMousePosit)
                            If nDistToSecondPoint < SnapTolerance Then
                                If nDistToSecondPoint < nLastMinDist Then
                                    nLastMinDist = nDistToSecondPoint
                                    oClosestPoint = oEndViewPoint
                                    oSelectedModelPoint = oDispObj.Points(1)
                                End If
                            End If
                        End If
                        'Mid Point
                        If (SnapMode And SnapModes.MidPoint) > 0 Then
                            ' Distance is measured to the screen midpoint, while the picked point
                            ' is the model midpoint between the two end points.
                            Dim nDistToMidPoint As Double = GetDistance(oLabelPoint, ptMousePosit)
                            If nDistToMidPoint < SnapTolerance Then
                                If nDistToMidPoint < nLastMinDist Then
                                    nLastMinDist = nDistToMidPoint
                                    oClosestPoint = oLabelPoint
                                    Dim oMidPoint As clsPoint3D = clsMath.GetMiddlePoint(oDispObj.Points(0), oDispObj.Points(1))
                                    oSelectedModelPoint = oMidPoint

                                End If
                            End If
                        End If
                        'Member
                        If (SnapMode And SnapModes.Member) > 0 Then
                            ' A member hit clears the picked point, so mouse-down sends the member
                            ' and its nearer end instead of a coordinate.
                            Dim eCloserEnd As clsMember.MemberEnds
                            Dim nDistToMember As Double = GetDistanceToLine(ptMousePosit, oStartViewPoint, oEndViewPoint, eCloserEnd)
                            If nDistToMember < SnapTolerance Then
                                If nDistToMember < nLastMinDist Then
                                    nLastMinDist = nDistToMember
                                    oSelectedModelPoint = Nothing
                                    oSelectedModelMember = oDispObj
                                    oSelectedMemberEnd = eCloserEnd
                                End If
                            End If
                            ' The member joins the rectangle selection when either screen end lies
                            ' inside, and leaves it when neither does. This is only tested while
                            ' the Member flag is set.
                            If SelectionRectangle.Contains(oDispObj.ScreenStartPoint) _
                            Or SelectionRectangle.Contains(oDispObj.ScreenEndPoint) Then
                                If Not oSelectedModelMembers.Contains(oDispObj) Then
                                    oSelectedModelMembers.Add(oDispObj)
                                End If
                            Else
                                If oSelectedModelMembers.Contains(oDispObj) Then
                                    oSelectedModelMembers.Remove(oDispObj)
                                End If
                            End If
                        End If
                    End If
                    oMember = Nothing
                    oDispObj = Nothing
                Case TypeOf oBaseObject Is clsReinforcementBar
                    Dim oDispObj As clsReinforcementBar = CType(oBaseObject, clsReinforcementBar)
                    Dim oStartViewPoint As New Drawing.Point(oDispObj.Points(0).rotx * nXScaleFactor + nXoffset, _
                    pic.Height - (oDispObj.Points(0).rotz * nZScaleFactor + nZoffset))
                    Dim oEndViewPoint As New Drawing.Point(oDispObj.Points(1).rotx * nXScaleFactor + nXoffset, _
                    pic.Height - (oDispObj.Points(1).rotz * nZScaleFactor + nZoffset))

                    oDispObj.ScreenStartPoint = oStartViewPoint
                    oDispObj.ScreenEndPoint = oEndViewPoint

                    'Draw rebar
                    Dim oRebarBrushColor As Drawing.Color = Drawing.Color.FromArgb(255, 50, 50, 50)
                    ' Line width grows with the rebar diameter and the zoom: a diameter of 16 at
                    ' scale 70 gives a 1.12 px pen.
                    Dim nLineThickness As Single = CType((oDispObj.Diameter * nXScaleFactor) * 0.001, Single)

                    Dim oPen As New Drawing.Pen(oRebarBrushColor, nLineThickness)
                    oPen.EndCap = Drawing2D.LineCap.Round
                    oPen.StartCap = Drawing2D.LineCap.Round
                    g.DrawLine(oPen, oStartViewPoint.X, oStartViewPoint.Y, _
                    oEndViewPoint.X, oEndViewPoint.Y)
                    oPen.Dispose()

                Case TypeOf oBaseObject Is clsDrawNode
                    Dim oDispNode As clsDrawNode = CType(oBaseObject, clsDrawNode)
                    'Get drawing point
                    Dim oViewPoint As New Drawing.Point(oDispNode.Points(0).rotx * nXScaleFactor + nXoffset, _
                    pic.Height - (oDispNode.Points(0).rotz * nZScaleFactor + nZoffset))
                    Dim oNodeTextColor As System.Drawing.Color = Drawing.Color.Black
                    Dim oNodeColor As Drawing.Color = oDispNode.Color
                    Dim nRadius As Double = oDispNode.Radius
                    If Not _oSelectedObjects Is Nothing AndAlso _oSelectedObjects.ContainsKey(oDispNode.Id) Then
                        oNodeColor = Drawing.Color.Red
                        oNodeTextColor = Drawing.Color.Red
                    End If
                    ' Under Option Strict Off the Double arguments are converted to Integer for
                    ' the Rectangle.
                    Dim oCircleRect As New Drawing.Rectangle(oViewPoint.X - nRadius, _
                    oViewPoint.Y - nRadius, 2 * nRadius, 2 * nRadius)
                    'Check if the acting plane still contains this object
                    If oDispNode.IsOnCurrentPlane = False Then

                        ' Off-plane nodes keep 30 % of their alpha: 255 becomes 76.
                        oNodeColor = Drawing.Color.FromArgb(CType(oNodeColor.A * 0.3, Integer), _
                        CType(oNodeColor.R, Integer), CType(oNodeColor.G, Integer), CType(oNodeColor.B, Integer))
                    End If
                    If oDispNode.Filled Then
                        g.FillEllipse(New Drawing.SolidBrush(oNodeColor), oCircleRect)
                    Else
                        g.DrawEllipse(New Drawing.Pen(oNodeColor), oCircleRect)
                    End If


                    'Draw snap points
                    If (_bIsSelectionModeActive Or _bAlwaysAllowSelectObject) And oDispNode.IsOnCurrentPlane Then
                        ' A node hit sets both the point and the node and clears any member picked
                        ' so far.
                        If (SnapMode And SnapModes.Node) > 0 Then
                            Dim nDistToFirstPoint As Double = GetDistance(oViewPoint, ptMousePosit)
                            If nDistToFirstPoint < SnapTolerance Then
                                If nDistToFirstPoint < nLastMinDist Then
                                    nLastMinDist = nDistToFirstPoint
                                    oClosestPoint = oViewPoint
                                    oSelectedModelPoint = oDispNode.Points(0)
                                    oSelectedModelMember = Nothing
                                    oSelectedModelNode = oDispNode
                                End If
                            End If
                        End If
                    End If


                    'If the element belongs to a physical structure, then
                    'calculate deformed shape
                    If ShowDeformations And _bResultsAreValid Then
                        ' Deformed node positions are drawn only while results are valid.
                        DrawDeformedNode(g, CType(oDispNode.ModelElementReference, clsNode), aAbsoluteMatrix, CombinationNumber)
                    End If

                    'Draw node label
                    If ShowNodeNames Then
                        Dim oStringFormat As New Drawing.StringFormat
                        oStringFormat.LineAlignment = Drawing.StringAlignment.Center
                        oStringFormat.Alignment = Drawing.StringAlignment.Center

                        Dim oFont As New Drawing.Font("Sans", FontSize)

                        ' Node names are centred 20 px above the node.
                        g.DrawString(oDispNode.ModelElementReference.Name, oFont, New Drawing.SolidBrush(oNodeTextColor), oViewPoint.X, oViewPoint.Y - 20, oStringFormat)
                        oFont.Dispose()

                    End If


                    ' Nodes join the rectangle selection whatever the snap mode is.
                    If SelectionRectangle.Contains(oViewPoint) Then
                        If Not oSelectedModelMembers.Contains(oDispNode) Then
                            oSelectedModelMembers.Add(oDispNode)
                        End If
                    Else
                        If oSelectedModelMembers.Contains(oDispNode) Then
                            oSelectedModelMembers.Remove(oDispNode)
                        End If
                    End If
                ' Rubber-band origin. It is not in aObjects, so it is rotated here with the
                ' current matrix before being projected.
                Case TypeOf oBaseObject Is clsSnapPoint
                    Dim oDispNode As clsSnapPoint = CType(oBaseObject, clsSnapPoint)
                    'Get drawing point
                    Dim oPoint As clsPoint3D = oDispNode.Points(0)
                    oPoint.SetRotatedPoint(aAbsoluteMatrix, _oRotationPivotPoint)
                    Dim oViewPoint As New Drawing.Point(oPoint.rotx * nXScaleFactor + nXoffset, _
                    pic.Height - (oPoint.rotz * nZScaleFactor + nZoffset))

                    Dim oCircleRect As New Drawing.Rectangle(oViewPoint.X - oDispNode.Radius, _
                    oViewPoint.Y - oDispNode.Radius, 2 * oDispNode.Radius, 2 * oDispNode.Radius)
                    If oDispNode.Filled Then
                        g.FillEllipse(New Drawing.SolidBrush(oDispNode.Color), oCircleRect)
                    Else
                        g.DrawEllipse(New Drawing.Pen(oDispNode.Color), oCircleRect)
                    End If
                    'Draw line to mouse point
                    g.DrawLine(New Drawing.Pen(oDispNode.Color, 2), _
                    oViewPoint, New System.Drawing.Point(nCurrentMouseX, nCurrentMouseY))

                    Dim oVertex As New clsPoint3D
                    'Grid points
                Case TypeOf oBaseObject Is clsGridPoint
                    ' Snap-grid point: drawn as a circle or a cross, with Radius used as the size.
                    Dim oGridPoint As clsGridPoint = CType(oBaseObject, clsGridPoint)

                    'Get drawing point
                    Dim oViewPoint As New Drawing.Point(oGridPoint.Points(0).rotx * nXScaleFactor + nXoffset, _
                    pic.Height - (oGridPoint.Points(0).rotz * nZScaleFactor + nZoffset))
                    'Draw node
                    Select Case oGridPoint.PointShape
                        Case clsGridPoint.PointShapes.Circle
                            Dim oCircleRect As New Drawing.Rectangle(oViewPoint.X - oGridPoint.Radius, _
                            oViewPoint.Y - oGridPoint.Radius, 2 * oGridPoint.Radius, 2 * oGridPoint.Radius)
                            If oGridPoint.Filled Then
                                g.FillEllipse(New Drawing.SolidBrush(oGridPoint.Color), oCircleRect)
                            Else
                                g.DrawEllipse(New Drawing.Pen(oGridPoint.Color), oCircleRect)
                            End If
                        Case clsGridPoint.PointShapes.Cross
                            Dim nLen As Double = oGridPoint.Radius
                            Dim pn As System.Drawing.Pen = New Drawing.Pen(oGridPoint.Color)
                            g.DrawLine(pn, CInt(oViewPoint.X - nLen), CInt(oViewPoint.Y), _
                            CInt(oViewPoint.X + nLen), CInt(oViewPoint.Y))
                            g.DrawLine(pn, CInt(oViewPoint.X), CInt(oViewPoint.Y - nLen), _
                            CInt(oViewPoint.X), CInt(oViewPoint.Y + nLen))
                            pn.Dispose()
                    End Select
                    ' Grid points are snap targets only in selection mode, and only with the
                    ' GridPoint flag.
                    If _bIsSelectionModeActive And oGridPoint.IsOnCurrentPlane Then
                        If (SnapMode And SnapModes.GridPoint) > 0 Then
                            Dim nDistToFirstPoint As Double = GetDistance(oViewPoint, ptMousePosit)
                            If nDistToFirstPoint < SnapTolerance Then
                                If nDistToFirstPoint < nLastMinDist Then
                                    nLastMinDist = nDistToFirstPoint
                                    oClosestPoint = oViewPoint
                                    oSelectedModelPoint = oGridPoint.Points(0)
                                End If
                            End If
                        End If
                    End If
                    oGridPoint = Nothing

                ' The reaction is drawn before the support marks, so they lie on top of it.
                Case TypeOf oBaseObject Is clsDrawSupport
                    Dim oDispSupport As clsSupport = CType(oBaseObject.ModelElementReference, clsSupport)

                    'Draw reaction if simulation is activated
                    If SelectedReactionResponse <> -1 Then
                        DrawReaction(g, oDispSupport, aAbsoluteMatrix, CombinationNumber)
                    End If

                    Dim oDispObj As clsDrawSupport = CType(oBaseObject, clsDrawSupport)

                    'Get drawing point
                    Dim oViewPoint As New Drawing.Point(oDispObj.Points(0).rotx * nXScaleFactor + nXoffset, _
                    pic.Height - (oDispObj.Points(0).rotz * nZScaleFactor + nZoffset))

                    ' The screen point is stored on the support for the highlight pass and for
                    ' later hit tests.
                    oDispObj.ViewPoint = oViewPoint
                    'Draw node
                    Dim oSupportColor As New Drawing.Color
                    oSupportColor = Drawing.Color.Black
                    Dim bSupportIsSelected As Boolean = False
                    'Draw support
                    If Not _oSelectedObjects Is Nothing AndAlso _oSelectedObjects.ContainsKey(oDispObj.Id) Then
                        bSupportIsSelected = True
                        oSupportColor = Drawing.Color.Red
                    End If

                    ' Supports join the rectangle selection by their screen point.
                    If SelectionRectangle.Contains(oDispObj.ViewPoint) Then
                        If Not oSelectedModelMembers.Contains(oDispObj) Then
                            oSelectedModelMembers.Add(oDispObj)
                        End If
                    Else
                        If oSelectedModelMembers.Contains(oDispObj) Then
                            oSelectedModelMembers.Remove(oDispObj)
                        End If
                    End If

                    'Display restrained degrees of freedom
                    If ShowSupportDetails Then
                        ' Six cells in two rows of three, 15 px apart horizontally; translations
                        ' tx, ty, tz above rotations rx, ry, rz.
                        DrawBackgroundText(g, "tx", oViewPoint, -15, 18, oDispObj.FizedDofs(0), bSupportIsSelected, 15)
                        DrawBackgroundText(g, "ty", oViewPoint, 0, 18, oDispObj.FizedDofs(1), bSupportIsSelected, 15)
                        DrawBackgroundText(g, "tz", oViewPoint, 15, 18, oDispObj.FizedDofs(2), bSupportIsSelected, 15)
                        DrawBackgroundText(g, "rx", oViewPoint, -15, 33, oDispObj.FizedDofs(3), bSupportIsSelected, 15)
                        DrawBackgroundText(g, "ry", oViewPoint, 0, 33, oDispObj.FizedDofs(4), bSupportIsSelected, 15)
                        DrawBackgroundText(g, "rz", oViewPoint, 15, 33, oDispObj.FizedDofs(5), bSupportIsSelected, 15)
                    End If

                    'Display label
                    Dim oStringFormat As New Drawing.StringFormat
                    oStringFormat.LineAlignment = Drawing.StringAlignment.Center
                    oStringFormat.Alignment = Drawing.StringAlignment.Center

                    Dim oFont As New Drawing.Font("Sans", FontSize)
                    ' Support names share the ShowMemberNames switch and sit 60 px below the
                    ' support point.
                    If ShowMemberNames Then
                        g.DrawString(oDispObj.ModelElementReference.Name, oFont, New Drawing.SolidBrush(oSupportColor), oViewPoint.X, oViewPoint.Y + 30 + 30, oStringFormat)
                    End If
                    oFont.Dispose()

                    'Draw snap points
                    If _bAlwaysAllowSelectObject AndAlso (Me._eSnapMode And SnapModes.Support) > 0 Then
                        Dim oMarkerBottom As New Drawing.Point(oViewPoint.X, oViewPoint.Y + 20)
                        Dim nDistToFirstPoint As Double = GetDistance(oMarkerBottom, ptMousePosit)
                        If nDistToFirstPoint < SnapTolerance Then
                            If nDistToFirstPoint < nLastMinDist Then
                                nLastMinDist = nDistToFirstPoint
                                ' A support hit clears the snap dot, since a support is
                                ' highlighted by its rectangle instead.
                                oClosestPoint = Nothing
                                oSelectedModelPoint = Nothing
                                oSelectedModelNode = Nothing
                                oSelectedModelMember = Nothing
                                oSelectedModelSupport = oDispObj
                            End If
                        End If

                    End If
                    oDispObj = Nothing
                Case TypeOf oBaseObject Is clsDrawNodalForce
                    Dim oDispObj As clsDrawNodalForce = CType(oBaseObject, clsDrawNodalForce)

                    'Get drawing point and direction vectors
                    Dim oDrawingPoint As New Drawing.Point(oDispObj.Points(0).rotx * nXScaleFactor + nXoffset, _
                    pic.Height - (oDispObj.Points(0).rotz * nZScaleFactor + nZoffset))

                    ' The columns of the view matrix are the screen images of the global X, Y and
                    ' Z axes, used as arrow directions.
                    Dim oDirection1 As New clsVector3D(aAbsoluteMatrix(0, 0), aAbsoluteMatrix(1, 0), aAbsoluteMatrix(2, 0), False)
                    Dim oDirection2 As New clsVector3D(aAbsoluteMatrix(0, 1), aAbsoluteMatrix(1, 1), aAbsoluteMatrix(2, 1), False)
                    Dim oDirection3 As New clsVector3D(aAbsoluteMatrix(0, 2), aAbsoluteMatrix(1, 2), aAbsoluteMatrix(2, 2), False)

                    Dim oSelectedMemberEnd As clsMember.MemberEnds

                    Dim oForceColor As System.Drawing.Color = oDispObj.Color
                    Dim nLineThickness As Integer = 1
                    ' A single selection of type clsNodalLoad highlights loads whose name matches
                    ' it; the id-based check below does the same for multi-selection.
                    If Not _oSelectedObject Is Nothing AndAlso _
                    _oSelectedObject.ElementType = clsObjectSelection.ElementTypes.clsNodalLoad Then
                        Dim oLoad As clsNodalLoad = CType(oDispObj.ModelElementReference, clsNodalLoad)
                        If Not oLoad Is Nothing AndAlso oLoad.Name = _oSelectedObject.ObjectName Then
                            oForceColor = Drawing.Color.Red
                            nLineThickness = 2
                        End If
                    End If

                    If Not _oSelectedObjects Is Nothing AndAlso _oSelectedObjects.ContainsKey(oDispObj.Id) Then
                        oForceColor = Drawing.Color.Red
                        nLineThickness = 2
                    End If

                    ' Each drawn arrow stores its start and end screen points here for hit-testing
                    ' and highlighting.
                    Dim aLineBounds(5) As System.Collections.Generic.List(Of Drawing.Point)
                    ' Arrows are red, green and blue for X, Y and Z unless highlighted, and a
                    ' negative component reverses the arrow.
                    If oDispObj.Forces(0) <> 0.0 Then
                        If nLineThickness = 1 Then
                            oForceColor = System.Drawing.Color.Red
                        End If
                        If oDispObj.Forces(0) < 0.0 Then
                            oDirection1 = oDirection1.OppositeDirectionVector()
                        End If
                        ' The arrow head's width runs along the screen image of Z for X and Y
                        ' arrows, and along the image of X for Z arrows.
                        aLineBounds(0) = DrawForceVector(g, 65.0, oForceColor, nLineThickness, False, _
                        oDrawingPoint, oDirection1, oDirection3, "")

                    End If
                    If oDispObj.Forces(1) <> 0.0 Then
                        If oDispObj.Forces(1) < 0.0 Then
                            oDirection2 = oDirection2.OppositeDirectionVector()
                        End If
                        If nLineThickness = 1 Then
                            oForceColor = System.Drawing.Color.Green
                        End If
                        aLineBounds(1) = DrawForceVector(g, 65.0, oForceColor, nLineThickness, False, _
                        oDrawingPoint, oDirection2, oDirection3, "")
                    End If
                    If oDispObj.Forces(2) <> 0.0 Then
                        If oDispObj.Forces(2) < 0.0 Then
                            oDirection3 = oDirection3.OppositeDirectionVector()
                        End If
                        If nLineThickness = 1 Then
                            oForceColor = System.Drawing.Color.Blue
                        End If
                        aLineBounds(2) = DrawForceVector(g, 65.0, oForceColor, nLineThickness, False, _
                        oDrawingPoint, oDirection3, oDirection1, "")
                    End If

                    ' Moments start again from the unflipped axes.
                    oDirection1 = New clsVector3D(aAbsoluteMatrix(0, 0), aAbsoluteMatrix(1, 0), aAbsoluteMatrix(2, 0), False)
                    oDirection2 = New clsVector3D(aAbsoluteMatrix(0, 1), aAbsoluteMatrix(1, 1), aAbsoluteMatrix(2, 1), False)
                    oDirection3 = New clsVector3D(aAbsoluteMatrix(0, 2), aAbsoluteMatrix(1, 2), aAbsoluteMatrix(2, 2), False)
                    If oDispObj.Forces(3) <> 0.0 Then
                        If nLineThickness = 1 Then
                            oForceColor = System.Drawing.Color.Red
                        End If
                        If oDispObj.Forces(3) < 0.0 Then
                            oDirection1 = oDirection1.OppositeDirectionVector()
                        End If
                        ' The moment flag makes DrawArrowHead draw a double head.
                        aLineBounds(3) = DrawForceVector(g, 65.0, oForceColor, nLineThickness, True, oDrawingPoint, _
                            oDirection1, oDirection3, "")
                    End If
                    If oDispObj.Forces(4) <> 0.0 Then
                        If nLineThickness = 1 Then
                            oForceColor = System.Drawing.Color.Green
                        End If
                        If oDispObj.Forces(4) < 0.0 Then
                            oDirection2 = oDirection2.OppositeDirectionVector()
                        End If
                        aLineBounds(4) = DrawForceVector(g, 65.0, oForceColor, nLineThickness, True, oDrawingPoint, _
                            oDirection2, oDirection3, "")

                    End If
                    If oDispObj.Forces(5) <> 0.0 Then
                        If oDispObj.Forces(5) < 0.0 Then
                            oDirection3 = oDirection3.OppositeDirectionVector()
                        End If

                        If nLineThickness = 1 Then
                            oForceColor = System.Drawing.Color.Blue
                        End If
                        aLineBounds(5) = DrawForceVector(g, 65.0, oForceColor, nLineThickness, True, _
                        oDrawingPoint, oDirection3, oDirection1, "")
                    End If

                    'Check for selected object
                    If _bAlwaysAllowSelectObject AndAlso (Me._eSnapMode And SnapModes.NodalForce) > 0 Then
                        Dim i As Integer
                        For i = 0 To 5
                            Dim aLineBound As System.Collections.Generic.List(Of Drawing.Point) = aLineBounds(i)
                            If Not aLineBound Is Nothing Then
                                Dim nDistToFirstPoint As Double = GetDistanceToLine(ptMousePosit, aLineBound(0), aLineBound(1), oSelectedMemberEnd)
                                If nDistToFirstPoint < SnapTolerance Then
                                    If nDistToFirstPoint < nLastMinDist Then
                                        nLastMinDist = nDistToFirstPoint
                                        oSelectedModelPoint = Nothing
                                        oSelectedModelMember = Nothing
                                        oSelectedModelNode = Nothing
                                        oDispObj.SelectedLinePoints = aLineBound
                                        oSelectedModelNodalForce = oDispObj
                                    End If
                                End If
                            End If
                        Next i
                    End If

                    ' The rectangle tests only the load's application point. The highlighted
                    ' segment becomes the last non-empty arrow.
                    If Not SelectionRectangle.IsEmpty Then
                        If SelectionRectangle.Contains(oDrawingPoint) Then

                            If Not oSelectedModelMembers.Contains(oDispObj) Then
                                oSelectedModelMembers.Add(oDispObj)
                                For Each oLine As System.Collections.Generic.List(Of Drawing.Point) In aLineBounds
                                    If Not oLine Is Nothing Then
                                        oDispObj.SelectedLinePoints = oLine

                                    End If
                                Next
                            End If
                        Else
                            If oSelectedModelMembers.Contains(oDispObj) Then
                                oSelectedModelMembers.Remove(oDispObj)

                            End If
                        End If
                    End If
                    oDispObj = Nothing
                Case TypeOf oBaseObject Is clsDrawForceOnMember
                    Dim oDispObj As clsDrawForceOnMember = CType(oBaseObject, clsDrawForceOnMember)

                    'Get drawing point and direction vectors
                    Dim oDrawingPoint As New Drawing.Point(oDispObj.Points(0).rotx * nXScaleFactor + nXoffset, _
                    pic.Height - (oDispObj.Points(0).rotz * nZScaleFactor + nZoffset))

                    Dim oDirection1 As New clsVector3D(aAbsoluteMatrix(0, 0), aAbsoluteMatrix(1, 0), aAbsoluteMatrix(2, 0), False)
                    Dim oDirection2 As New clsVector3D(aAbsoluteMatrix(0, 1), aAbsoluteMatrix(1, 1), aAbsoluteMatrix(2, 1), False)
                    Dim oDirection3 As New clsVector3D(aAbsoluteMatrix(0, 2), aAbsoluteMatrix(1, 2), aAbsoluteMatrix(2, 2), False)

                    Dim oRotatedDirection1 As clsVector3D
                    Dim oRotatedDirection2 As clsVector3D
                    Dim oRotatedDirection3 As clsVector3D

                    ' Global loads use the view columns directly. Local loads turn the member's
                    ' base vectors into screen directions by multiplying the view matrix by the
                    ' member's base matrix.
                    If oDispObj.CoordinateSystem = clsLoad.LoadCoordinateSystems.Global Then
                        oRotatedDirection1 = oDirection1
                        oRotatedDirection2 = oDirection2
                        oRotatedDirection3 = oDirection3
                    Else
                        Dim aGlobalToAbsolute(2, 2) As Double
                        aGlobalToAbsolute(0, 0) = oDirection1.i
                        aGlobalToAbsolute(1, 0) = oDirection1.j
                        aGlobalToAbsolute(2, 0) = oDirection1.k
                        aGlobalToAbsolute(0, 1) = oDirection2.i
                        aGlobalToAbsolute(1, 1) = oDirection2.j
                        aGlobalToAbsolute(2, 1) = oDirection2.k
                        aGlobalToAbsolute(0, 2) = oDirection3.i
                        aGlobalToAbsolute(1, 2) = oDirection3.j
                        aGlobalToAbsolute(2, 2) = oDirection3.k
                        ' A local load's model element is a clsLoad whose TargetMember supplies
                        ' the local base.
                        Dim oMember As clsBeam = CType(oBaseObject.ModelElementReference, clsLoad).TargetMember

                        Dim oLocalDirection1 As clsVector3D = oMember.SpaceBase(0)
                        Dim oLocalDirection2 As clsVector3D = oMember.SpaceBase(1)
                        Dim oLocalDirection3 As clsVector3D = oMember.SpaceBase(2)

                        Dim aLocalToGlobal(2, 2) As Double
                        aLocalToGlobal(0, 0) = oLocalDirection1.i
                        aLocalToGlobal(1, 0) = oLocalDirection1.j
                        aLocalToGlobal(2, 0) = oLocalDirection1.k
                        aLocalToGlobal(0, 1) = oLocalDirection2.i
                        aLocalToGlobal(1, 1) = oLocalDirection2.j
                        aLocalToGlobal(2, 1) = oLocalDirection2.k
                        aLocalToGlobal(0, 2) = oLocalDirection3.i
                        aLocalToGlobal(1, 2) = oLocalDirection3.j
                        aLocalToGlobal(2, 2) = oLocalDirection3.k

                        Dim aLocalToAbsolute(,) As Double
                        aLocalToAbsolute = MatrixMultiply(aGlobalToAbsolute, aLocalToGlobal)
                        oRotatedDirection1 = New clsVector3D(aLocalToAbsolute(0, 0), _
                        aLocalToAbsolute(1, 0), aLocalToAbsolute(2, 0), True)
                        oRotatedDirection2 = New clsVector3D(aLocalToAbsolute(0, 1), _
                        aLocalToAbsolute(1, 1), aLocalToAbsolute(2, 1), True)
                        oRotatedDirection3 = New clsVector3D(aLocalToAbsolute(0, 2), _
                        aLocalToAbsolute(1, 2), aLocalToAbsolute(2, 2), True)
                    End If
                    Dim eForceMemberEnd As clsMember.MemberEnds
                    Dim oForceColor As System.Drawing.Color
                    Dim nLineThickness As Integer = 1
                    If Not _oSelectedObject Is Nothing AndAlso _
                  _oSelectedObject.ElementType = clsObjectSelection.ElementTypes.clsNodalLoad Then
                        Dim oLoad As clsForceOnMember = CType(oDispObj.ModelElementReference, clsForceOnMember)
                        If Not oLoad Is Nothing AndAlso oLoad.Name = _oSelectedObject.ObjectName Then
                            oForceColor = Drawing.Color.Red
                            nLineThickness = 2
                        End If
                    End If

                    If Not _oSelectedObjects Is Nothing AndAlso _oSelectedObjects.ContainsKey(oDispObj.Id) Then
                        oForceColor = Drawing.Color.Red
                        nLineThickness = 2
                    End If
                    'Here come the code to draw forces
                    Dim oMomentDirection1 As clsVector3D = oRotatedDirection1
                    Dim oMomentDirection2 As clsVector3D = oRotatedDirection2
                    Dim oMomentDirection3 As clsVector3D = oRotatedDirection3

                    Dim aLineBounds(5) As System.Collections.Generic.List(Of Drawing.Point)
                    If oDispObj.Forces(0) <> 0.0 Then
                        If nLineThickness = 1 Then
                            oForceColor = System.Drawing.Color.Red
                        End If
                        If oDispObj.Forces(0) < 0.0 Then
                            oRotatedDirection1 = oRotatedDirection1.OppositeDirectionVector()
                        End If
                        aLineBounds(0) = DrawForceVector(g, 65.0, oForceColor, nLineThickness, False, _
                        oDrawingPoint, oRotatedDirection1, oRotatedDirection3, "")

                    End If
                    If oDispObj.Forces(1) <> 0.0 Then
                        If nLineThickness = 1 Then
                            oForceColor = System.Drawing.Color.Green
                        End If
                        If oDispObj.Forces(1) < 0.0 Then
                            oRotatedDirection2 = oRotatedDirection2.OppositeDirectionVector()
                        End If
                        aLineBounds(1) = DrawForceVector(g, 65.0, oForceColor, nLineThickness, False, _
                        oDrawingPoint, oRotatedDirection2, oRotatedDirection3, "")
                    End If
                    If oDispObj.Forces(2) <> 0.0 Then
                        If nLineThickness = 1 Then
                            oForceColor = System.Drawing.Color.Blue
                        End If
                        If oDispObj.Forces(2) < 0.0 Then
                            oRotatedDirection3 = oRotatedDirection3.OppositeDirectionVector()
                        End If
                        aLineBounds(2) = DrawForceVector(g, 65.0, oForceColor, nLineThickness, False, _
                        oDrawingPoint, oRotatedDirection3, oRotatedDirection1, "")
                    End If
                    ' Moments start again from the unflipped axes.
                    oRotatedDirection1 = oMomentDirection1
                    oRotatedDirection2 = oMomentDirection2
                    oRotatedDirection3 = oMomentDirection3
                    If oDispObj.Forces(3) <> 0.0 Then
                        If nLineThickness = 1 Then
                            oForceColor = System.Drawing.Color.Red
                        End If
                        If oDispObj.Forces(3) < 0.0 Then
                            oRotatedDirection1 = oRotatedDirection1.OppositeDirectionVector()
                        End If
                        aLineBounds(3) = DrawForceVector(g, 65.0, oForceColor, nLineThickness, True, oDrawingPoint, _
                            oRotatedDirection1, oRotatedDirection3, "")
                    End If
                    If oDispObj.Forces(4) <> 0.0 Then
                        If nLineThickness = 1 Then
                            oForceColor = System.Drawing.Color.Green
                        End If
                        If oDispObj.Forces(4) < 0.0 Then
                            oRotatedDirection2 = oRotatedDirection2.OppositeDirectionVector()
                        End If
                        aLineBounds(4) = DrawForceVector(g, 65.0, oForceColor, nLineThickness, True, oDrawingPoint, _
                            oRotatedDirection2, oRotatedDirection3, "")

                    End If
                    If oDispObj.Forces(5) <> 0.0 Then
                        If nLineThickness = 1 Then
                            oForceColor = System.Drawing.Color.Blue
                        End If
                        If oDispObj.Forces(5) < 0.0 Then
                            oRotatedDirection3 = oRotatedDirection3.OppositeDirectionVector()
                        End If
                        aLineBounds(5) = DrawForceVector(g, 65.0, oForceColor, nLineThickness, True, _
                        oDrawingPoint, oRotatedDirection3, oRotatedDirection1, "")
                    End If

                    'Check for selected object
                    If _bAlwaysAllowSelectObject AndAlso (Me._eSnapMode And SnapModes.NodalForce) > 0 Then
                        Dim i As Integer
                        For i = 0 To 5
                            Dim aLineBound As System.Collections.Generic.List(Of Drawing.Point) = aLineBounds(i)
                            If Not aLineBound Is Nothing Then
                                Dim nDistToFirstPoint As Double = GetDistanceToLine(ptMousePosit, aLineBound(0), aLineBound(1), eForceMemberEnd)
                                If nDistToFirstPoint < SnapTolerance Then
                                    If nDistToFirstPoint < nLastMinDist Then
                                        nLastMinDist = nDistToFirstPoint
                                        oSelectedModelPoint = Nothing
                                        oSelectedModelMember = Nothing
                                        oSelectedModelNode = Nothing
                                        oDispObj.SelectedLinePoints = aLineBound
                                        oSelectedModelForceOnMember = oDispObj
                                    End If
                                End If
                            End If
                        Next i
                    End If

                    If Not SelectionRectangle.IsEmpty Then
                        If SelectionRectangle.Contains(oDrawingPoint) Then

                            If Not oSelectedModelMembers.Contains(oDispObj) Then
                                oSelectedModelMembers.Add(oDispObj)
                                For Each oLine As System.Collections.Generic.List(Of Drawing.Point) In aLineBounds
                                    If Not oLine Is Nothing Then
                                        oDispObj.SelectedLinePoints = oLine

                                    End If
                                Next
                            End If
                        Else
                            If oSelectedModelMembers.Contains(oDispObj) Then
                                oSelectedModelMembers.Remove(oDispObj)

                            End If
                        End If
                    End If
                    oDispObj = Nothing
                ' Uniform distributed load: one arrow row per non-zero component along the two
                ' projected end points.
                Case TypeOf oBaseObject Is clsDrawContinuousConstantLoad
                    Dim oDispObj As clsDrawContinuousConstantLoad = CType(oBaseObject, clsDrawContinuousConstantLoad)

                    'Get drawing point and direction vectors
                    Dim oDrawingStartPoint As New Drawing.Point(oDispObj.Points(0).rotx * nXScaleFactor + nXoffset, _
                    pic.Height - (oDispObj.Points(0).rotz * nZScaleFactor + nZoffset))
                    Dim oDrawingEndPoint As New Drawing.Point(oDispObj.Points(1).rotx * nXScaleFactor + nXoffset, _
                    pic.Height - (oDispObj.Points(1).rotz * nZScaleFactor + nZoffset))

                    Dim oDirection1 As New clsVector3D(aAbsoluteMatrix(0, 0), aAbsoluteMatrix(1, 0), aAbsoluteMatrix(2, 0), False)
                    Dim oDirection2 As New clsVector3D(aAbsoluteMatrix(0, 1), aAbsoluteMatrix(1, 1), aAbsoluteMatrix(2, 1), False)
                    Dim oDirection3 As New clsVector3D(aAbsoluteMatrix(0, 2), aAbsoluteMatrix(1, 2), aAbsoluteMatrix(2, 2), False)

                    Dim oRotatedDirection1 As clsVector3D
                    Dim oRotatedDirection2 As clsVector3D
                    Dim oRotatedDirection3 As clsVector3D

                    If oDispObj.CoordinateSystem = clsLoad.LoadCoordinateSystems.Global Then
                        oRotatedDirection1 = oDirection1
                        oRotatedDirection2 = oDirection2
                        oRotatedDirection3 = oDirection3
                    Else
                        Dim aGlobalToAbsolute(2, 2) As Double
                        aGlobalToAbsolute(0, 0) = oDirection1.i
                        aGlobalToAbsolute(1, 0) = oDirection1.j
                        aGlobalToAbsolute(2, 0) = oDirection1.k
                        aGlobalToAbsolute(0, 1) = oDirection2.i
                        aGlobalToAbsolute(1, 1) = oDirection2.j
                        aGlobalToAbsolute(2, 1) = oDirection2.k
                        aGlobalToAbsolute(0, 2) = oDirection3.i
                        aGlobalToAbsolute(1, 2) = oDirection3.j
                        aGlobalToAbsolute(2, 2) = oDirection3.k
                        Dim oMember As clsBeam = CType(oBaseObject.ModelElementReference, clsLoad).TargetMember

                        Dim oLocalDirection1 As clsVector3D = oMember.SpaceBase(0)
                        Dim oLocalDirection2 As clsVector3D = oMember.SpaceBase(1)
                        Dim oLocalDirection3 As clsVector3D = oMember.SpaceBase(2)

                        Dim aLocalToGlobal(2, 2) As Double
                        aLocalToGlobal(0, 0) = oLocalDirection1.i
                        aLocalToGlobal(1, 0) = oLocalDirection1.j
                        aLocalToGlobal(2, 0) = oLocalDirection1.k
                        aLocalToGlobal(0, 1) = oLocalDirection2.i
                        aLocalToGlobal(1, 1) = oLocalDirection2.j
                        aLocalToGlobal(2, 1) = oLocalDirection2.k
                        aLocalToGlobal(0, 2) = oLocalDirection3.i
                        aLocalToGlobal(1, 2) = oLocalDirection3.j
                        aLocalToGlobal(2, 2) = oLocalDirection3.k

                        Dim aLocalToAbsolute(,) As Double
                        aLocalToAbsolute = MatrixMultiply(aGlobalToAbsolute, aLocalToGlobal)
                        oRotatedDirection1 = New clsVector3D(aLocalToAbsolute(0, 0), _
                        aLocalToAbsolute(1, 0), aLocalToAbsolute(2, 0), True)
                        oRotatedDirection2 = New clsVector3D(aLocalToAbsolute(0, 1), _
                        aLocalToAbsolute(1, 1), aLocalToAbsolute(2, 1), True)
                        oRotatedDirection3 = New clsVector3D(aLocalToAbsolute(0, 2), _
                        aLocalToAbsolute(1, 2), aLocalToAbsolute(2, 2), True)
                    End If
                    Dim oForceColor As Drawing.Color
                    Dim eLoadMemberEnd As clsMember.MemberEnds
                    Dim aLineBounds(2) As System.Collections.Generic.List(Of Drawing.Point)

                    Dim nLineThickness As Integer = 1
                    If Not _oSelectedObject Is Nothing AndAlso _
                   _oSelectedObject.ElementType = clsObjectSelection.ElementTypes.clsNodalLoad Then
                        Dim oLoad As clsContinuousTrapezoidalLoad = CType(oDispObj.ModelElementReference, clsContinuousTrapezoidalLoad)
                        If Not oLoad Is Nothing AndAlso oLoad.Name = _oSelectedObject.ObjectName Then
                            oForceColor = Drawing.Color.Red
                            nLineThickness = 2
                        End If
                    End If

                    If Not _oSelectedObjects Is Nothing AndAlso _oSelectedObjects.ContainsKey(oDispObj.Id) Then
                        oForceColor = Drawing.Color.Red
                        nLineThickness = 2
                    End If

                    ' Each non-zero component draws a row of arrows and returns the two ends of
                    ' the line joining the arrow tails, for picking.
                    If oDispObj.Components(0) <> 0 Then
                        If nLineThickness = 1 Then
                            oForceColor = Drawing.Color.Red
                        End If
                        aLineBounds(0) = DrawContinuousLoad(g, oDispObj.Components(0), oForceColor, _
                        nLineThickness, oDrawingStartPoint, oDrawingEndPoint, oRotatedDirection1, oRotatedDirection3)

                    End If
                    If oDispObj.Components(1) <> 0 Then
                        If nLineThickness = 1 Then
                            oForceColor = Drawing.Color.Green
                        End If
                        aLineBounds(1) = DrawContinuousLoad(g, oDispObj.Components(1), oForceColor, _
                        nLineThickness, oDrawingStartPoint, oDrawingEndPoint, oRotatedDirection2, _
                        oRotatedDirection1)
                    End If
                    If oDispObj.Components(2) <> 0 Then
                        If nLineThickness = 1 Then
                            oForceColor = Drawing.Color.Blue
                        End If
                        aLineBounds(2) = DrawContinuousLoad(g, oDispObj.Components(2), oForceColor, _
                        nLineThickness, oDrawingStartPoint, oDrawingEndPoint, oRotatedDirection3, _
                        oRotatedDirection1)
                    End If

                    'Check for selected object
                    If _bAlwaysAllowSelectObject AndAlso (Me._eSnapMode And SnapModes.ContinuousLoad) > 0 Then
                        ' Tests each drawn arrow row's tail line against the mouse; the nearest
                        ' one becomes the highlighted segment.
                        Dim i As Integer
                        For i = 0 To 2
                            Dim aLineBound As System.Collections.Generic.List(Of Drawing.Point) = aLineBounds(i)
                            If Not aLineBound Is Nothing Then
                                Dim nDistToFirstPoint As Double = _
                                GetDistanceToLine(ptMousePosit, aLineBound(0), aLineBound(1), eLoadMemberEnd)
                                If nDistToFirstPoint < SnapTolerance Then
                                    If nDistToFirstPoint < nLastMinDist Then
                                        nLastMinDist = nDistToFirstPoint
                                        oSelectedModelPoint = Nothing
                                        oSelectedModelMember = Nothing
                                        oSelectedModelNode = Nothing
                                        oSelectedModelNodalForce = Nothing
                                        oDispObj.SelectedLinePoints = aLineBound
                                        oSelectedModelContinuousLoad = oDispObj
                                    End If
                                End If
                            End If
                        Next i
                    End If

                    ' The rectangle selects the load when either end point lies inside.
                    If Not SelectionRectangle.IsEmpty() Then
                        If SelectionRectangle.Contains(oDrawingStartPoint) Or SelectionRectangle.Contains(oDrawingEndPoint) Then

                            If Not oSelectedModelMembers.Contains(oDispObj) Then
                                oSelectedModelMembers.Add(oDispObj)
                                For Each oLine As System.Collections.Generic.List(Of Drawing.Point) In aLineBounds
                                    If Not oLine Is Nothing Then
                                        oDispObj.SelectedLinePoints = oLine

                                    End If
                                Next
                            End If
                        Else
                            If oSelectedModelMembers.Contains(oDispObj) Then
                                oSelectedModelMembers.Remove(oDispObj)

                            End If
                        End If
                    End If
                ' Trapezoidal load: each component is drawn when its start or end value is
                ' non-zero, with values interpolated along the member.
                Case TypeOf oBaseObject Is clsDrawContinuousTrapezoidalLoad
                    Dim oDispObj As clsDrawContinuousTrapezoidalLoad = CType(oBaseObject, clsDrawContinuousTrapezoidalLoad)

                    'Get drawing point and direction vectors
                    Dim oDrawingStartPoint As New Drawing.Point(oDispObj.Points(0).rotx * nXScaleFactor + nXoffset, _
                    pic.Height - (oDispObj.Points(0).rotz * nZScaleFactor + nZoffset))
                    Dim oDrawingEndPoint As New Drawing.Point(oDispObj.Points(1).rotx * nXScaleFactor + nXoffset, _
                    pic.Height - (oDispObj.Points(1).rotz * nZScaleFactor + nZoffset))

                    Dim oDirection1 As New clsVector3D(aAbsoluteMatrix(0, 0), aAbsoluteMatrix(1, 0), aAbsoluteMatrix(2, 0), False)
                    Dim oDirection2 As New clsVector3D(aAbsoluteMatrix(0, 1), aAbsoluteMatrix(1, 1), aAbsoluteMatrix(2, 1), False)
                    Dim oDirection3 As New clsVector3D(aAbsoluteMatrix(0, 2), aAbsoluteMatrix(1, 2), aAbsoluteMatrix(2, 2), False)

                    Dim oRotatedDirection1 As clsVector3D
                    Dim oRotatedDirection2 As clsVector3D
                    Dim oRotatedDirection3 As clsVector3D
                    If oDispObj.CoordinateSystem = clsLoad.LoadCoordinateSystems.Global Then
                        oRotatedDirection1 = oDirection1
                        oRotatedDirection2 = oDirection2
                        oRotatedDirection3 = oDirection3
                    Else
                        Dim aGlobalToAbsolute(2, 2) As Double
                        aGlobalToAbsolute(0, 0) = oDirection1.i
                        aGlobalToAbsolute(1, 0) = oDirection1.j
                        aGlobalToAbsolute(2, 0) = oDirection1.k
                        aGlobalToAbsolute(0, 1) = oDirection2.i
                        aGlobalToAbsolute(1, 1) = oDirection2.j
                        aGlobalToAbsolute(2, 1) = oDirection2.k
                        aGlobalToAbsolute(0, 2) = oDirection3.i
                        aGlobalToAbsolute(1, 2) = oDirection3.j
                        aGlobalToAbsolute(2, 2) = oDirection3.k
                        Dim oMember As clsBeam = CType(oBaseObject.ModelElementReference, clsLoad).TargetMember

                        Dim oLocalDirection1 As clsVector3D = oMember.SpaceBase(0)
                        Dim oLocalDirection2 As clsVector3D = oMember.SpaceBase(1)
                        Dim oLocalDirection3 As clsVector3D = oMember.SpaceBase(2)

                        Dim aLocalToGlobal(2, 2) As Double
                        aLocalToGlobal(0, 0) = oLocalDirection1.i
                        aLocalToGlobal(1, 0) = oLocalDirection1.j
                        aLocalToGlobal(2, 0) = oLocalDirection1.k
                        aLocalToGlobal(0, 1) = oLocalDirection2.i
                        aLocalToGlobal(1, 1) = oLocalDirection2.j
                        aLocalToGlobal(2, 1) = oLocalDirection2.k
                        aLocalToGlobal(0, 2) = oLocalDirection3.i
                        aLocalToGlobal(1, 2) = oLocalDirection3.j
                        aLocalToGlobal(2, 2) = oLocalDirection3.k

                        Dim aLocalToAbsolute(,) As Double
                        aLocalToAbsolute = MatrixMultiply(aGlobalToAbsolute, aLocalToGlobal)
                        oRotatedDirection1 = New clsVector3D(aLocalToAbsolute(0, 0), _
                        aLocalToAbsolute(1, 0), aLocalToAbsolute(2, 0), True)
                        oRotatedDirection2 = New clsVector3D(aLocalToAbsolute(0, 1), _
                        aLocalToAbsolute(1, 1), aLocalToAbsolute(2, 1), True)
                        oRotatedDirection3 = New clsVector3D(aLocalToAbsolute(0, 2), _
                        aLocalToAbsolute(1, 2), aLocalToAbsolute(2, 2), True)
                    End If

                    ' Blue is the default colour here; the per-component colours below replace it
                    ' unless the load is highlighted.
                    Dim oForceColor As Drawing.Color = Drawing.Color.Blue
                    Dim eLoadMemberEnd As clsMember.MemberEnds
                    Dim aLineBounds(2) As System.Collections.Generic.List(Of Drawing.Point)

                    Dim nLineThickness As Integer = 1
                    If Not _oSelectedObject Is Nothing AndAlso _
                   _oSelectedObject.ElementType = clsObjectSelection.ElementTypes.clsNodalLoad Then
                        Dim oLoad As clsContinuousTrapezoidalLoad = CType(oDispObj.ModelElementReference, clsContinuousTrapezoidalLoad)
                        If Not oLoad Is Nothing AndAlso oLoad.Name = _oSelectedObject.ObjectName Then
                            oForceColor = Drawing.Color.Red
                            nLineThickness = 2
                        End If
                    End If

                    If Not _oSelectedObjects Is Nothing AndAlso _oSelectedObjects.ContainsKey(oDispObj.Id) Then
                        oForceColor = Drawing.Color.Red
                        nLineThickness = 2
                    End If

                    If oDispObj.ComponentsStart(0) <> 0 OrElse oDispObj.ComponentsEnd(0) <> 0 Then
                        If nLineThickness = 1 Then
                            oForceColor = Drawing.Color.Red
                        End If
                        aLineBounds(0) = DrawTrapezoidalLoad(g, oDispObj.ComponentsStart(0), oDispObj.ComponentsEnd(0), _
                        oForceColor, nLineThickness, oDrawingStartPoint, oDrawingEndPoint, oRotatedDirection1, _
                        oRotatedDirection3)

                    End If
                    If oDispObj.ComponentsStart(1) <> 0 OrElse oDispObj.ComponentsEnd(1) <> 0 Then
                        If nLineThickness = 1 Then
                            oForceColor = Drawing.Color.Green
                        End If
                        aLineBounds(1) = DrawTrapezoidalLoad(g, oDispObj.ComponentsStart(1), oDispObj.ComponentsEnd(1), _
                        oForceColor, nLineThickness, oDrawingStartPoint, oDrawingEndPoint, oRotatedDirection2, _
                        oRotatedDirection1)
                    End If
                    If oDispObj.ComponentsStart(2) <> 0 OrElse oDispObj.ComponentsEnd(2) <> 0 Then
                        If nLineThickness = 1 Then
                            oForceColor = Drawing.Color.Blue
                        End If
                        aLineBounds(2) = DrawTrapezoidalLoad(g, oDispObj.ComponentsStart(2), oDispObj.ComponentsEnd(2), _
                        oForceColor, nLineThickness, oDrawingStartPoint, oDrawingEndPoint, oRotatedDirection3, _
                        oRotatedDirection1)
                    End If

                    'Check for selected object
                    If _bAlwaysAllowSelectObject Then
                        ' In this case rectangle membership is updated only inside always-select
                        ' mode.
                        If (Me._eSnapMode And SnapModes.ContinuousLoad) > 0 Then

                            Dim i As Integer
                            For i = 0 To 2
                                Dim aLineBound As System.Collections.Generic.List(Of Drawing.Point) = aLineBounds(i)
                                If Not aLineBound Is Nothing Then
                                    Dim nDistToFirstPoint As Double = GetDistanceToLine(ptMousePosit, aLineBound(0), aLineBound(1), eLoadMemberEnd)
                                    If nDistToFirstPoint < SnapTolerance Then
                                        If nDistToFirstPoint < nLastMinDist Then
                                            nLastMinDist = nDistToFirstPoint
                                            oSelectedModelPoint = Nothing
                                            oSelectedModelMember = Nothing
                                            oSelectedModelNode = Nothing
                                            oSelectedModelNodalForce = Nothing
                                            oDispObj.SelectedLinePoints = aLineBound
                                            oSelectedModelContinuousLoad = oDispObj
                                        End If
                                    End If
                                End If
                            Next i
                        End If
                        If Not SelectionRectangle.IsEmpty() Then
                            If SelectionRectangle.Contains(oDrawingStartPoint) Or SelectionRectangle.Contains(oDrawingEndPoint) Then

                                If Not oSelectedModelMembers.Contains(oDispObj) Then
                                    oSelectedModelMembers.Add(oDispObj)
                                    For Each oLine As System.Collections.Generic.List(Of Drawing.Point) In aLineBounds
                                        If Not oLine Is Nothing Then
                                            oDispObj.SelectedLinePoints = oLine

                                        End If
                                    Next
                                End If
                            Else
                                If oSelectedModelMembers.Contains(oDispObj) Then
                                    oSelectedModelMembers.Remove(oDispObj)

                                End If
                            End If
                        End If
                    End If

            End Select
        Next nObject
        'Draw selection snap point
        If _bIsSelectionModeActive Or _bAlwaysAllowSelectObject Then
            ' The highlight is red while serving a snap request and blue in always-select mode.
            Dim roHighlightColor As System.Drawing.Color
            If _bIsSelectionModeActive Then
                roHighlightColor = Drawing.Color.Red
            Else
                roHighlightColor = Drawing.Color.Blue
            End If

            ' A 10 px dot marks the point that a click would pick.
            If Not oClosestPoint.IsEmpty Then

                Dim rSelectionSolidBrush As New Drawing.SolidBrush(roHighlightColor)
                Dim rSnapRectangle As New Drawing.Rectangle(oClosestPoint.X - 5, _
                oClosestPoint.Y - 5, 10, 10)
                g.FillEllipse(rSelectionSolidBrush, rSnapRectangle)
            End If
            'Highlight only the closest object to the mouse
            'Highlight member
            If Not oSelectedModelMember Is Nothing Then
                ' The hovered member is redrawn with a 5 px line in the highlight colour.
                Dim oSelectedMember As clsMemberLine = oSelectedModelMember
                g.DrawLine(New Pen(roHighlightColor, 5), _
                oSelectedMember.ScreenStartPoint.X, oSelectedMember.ScreenStartPoint.Y, _
                oSelectedMember.ScreenEndPoint.X, oSelectedMember.ScreenEndPoint.Y)
            End If

            'Highlight selected objects if any
            If Not oSelectedModelMembers Is Nothing AndAlso oSelectedModelMembers.Count > 0 Then
                ' Everything inside the rectangle is highlighted by type; loads use the segment
                ' stored during drawing.
                For Each oSelectedObject As clsGDIDrawObject In oSelectedModelMembers
                    If TypeOf (oSelectedObject) Is clsMemberLine Then
                        Dim oSelectedMember As clsMemberLine = CType(oSelectedObject, clsMemberLine)
                        g.DrawLine(New Pen(roHighlightColor, 5), _
                        oSelectedMember.ScreenStartPoint.X, oSelectedMember.ScreenStartPoint.Y, _
                        oSelectedMember.ScreenEndPoint.X, oSelectedMember.ScreenEndPoint.Y)
                    ElseIf TypeOf (oSelectedObject) Is clsDrawNode Then
                        Dim oDispNode As clsDrawNode = CType(oSelectedObject, clsDrawNode)
                        'Get drawing point
                        Dim oViewPoint As New Drawing.Point(oDispNode.Points(0).rotx * nXScaleFactor + nXoffset, _
                        pic.Height - (oDispNode.Points(0).rotz * nZScaleFactor + nZoffset))
                        Dim nRadius As Double = oDispNode.Radius
                        Dim oCircleRect As New Drawing.Rectangle(oViewPoint.X - nRadius, _
                        oViewPoint.Y - nRadius, 2 * nRadius, 2 * nRadius)
                        If oDispNode.Filled Then
                            g.FillEllipse(New Drawing.SolidBrush(roHighlightColor), oCircleRect)
                        Else
                            g.DrawEllipse(New Drawing.Pen(roHighlightColor), oCircleRect)
                        End If
                    ElseIf TypeOf (oSelectedObject) Is clsDrawSupport Then
                        Dim oViewPoint As Drawing.Point = CType(oSelectedObject, clsDrawSupport).ViewPoint
                        'Draw a rectangle twice the size of the original
                        Dim oSupportHighlightRectangle As New Drawing.Rectangle(oViewPoint.X - 22.5, _
                        CType(oViewPoint.Y + 7.5 + 16, Integer), 45, 30)
                        g.DrawRectangle(New Drawing.Pen(roHighlightColor, 3), oSupportHighlightRectangle)


                    ElseIf TypeOf (oSelectedObject) Is clsDrawNodalForce Then
                        Dim oForce As clsDrawNodalForce = CType(oSelectedObject, clsDrawNodalForce)
                        Dim pSelectedViewPoint1 As Drawing.Point = oForce.SelectedLinePoints(0)
                        Dim pSelectedViewPoint2 As Drawing.Point = oForce.SelectedLinePoints(1)
                        g.DrawLine(New Drawing.Pen(roHighlightColor, 4), _
                        pSelectedViewPoint1.X, pSelectedViewPoint1.Y, _
                        pSelectedViewPoint2.X, pSelectedViewPoint2.Y)
                    ElseIf TypeOf (oSelectedObject) Is clsDrawForceOnMember Then
                        Dim oForce As clsDrawForceOnMember = CType(oSelectedObject, clsDrawForceOnMember)
                        Dim pSelectedViewPoint1 As Drawing.Point = oForce.SelectedLinePoints(0)
                        Dim pSelectedViewPoint2 As Drawing.Point = oForce.SelectedLinePoints(1)
                        g.DrawLine(New Drawing.Pen(roHighlightColor, 4), _
                        pSelectedViewPoint1.X, pSelectedViewPoint1.Y, _
                        pSelectedViewPoint2.X, pSelectedViewPoint2.Y)
                    ElseIf TypeOf (oSelectedObject) Is clsDrawContinuousLoad Then
                        Dim oForce As clsDrawContinuousLoad = CType(oSelectedObject, clsDrawContinuousLoad)
                        Dim pSelectedViewPoint1 As Drawing.Point = oForce.SelectedLinePoints(0)
                        Dim pSelectedViewPoint2 As Drawing.Point = oForce.SelectedLinePoints(1)
                        g.DrawLine(New Pen(roHighlightColor, 4), _
                        pSelectedViewPoint1.X, pSelectedViewPoint1.Y, pSelectedViewPoint2.X, _
                        pSelectedViewPoint2.Y)
                    End If
                Next

            End If
            'Highlight selected support if any
            If Not Me.oSelectedModelSupport Is Nothing Then
                ' The hovered support gets the same 45 by 30 px rectangle as rectangle-selected
                ' supports.
                Dim oViewPoint As Drawing.Point = oSelectedModelSupport.ViewPoint
                'Draw a rectangle twice the size of the original
                Dim oSupportHighlightRectangle As New Drawing.Rectangle(oViewPoint.X - 22.5, CType(oViewPoint.Y + 7.5 + 16, Integer), 45, 30)
                g.DrawRectangle(New Drawing.Pen(roHighlightColor, 3), oSupportHighlightRectangle)
            End If
            'Highlight selected nodal load if any
            If Not oSelectedModelNodalForce Is Nothing Then
                Dim pSelectedViewPoint1 As Drawing.Point = oSelectedModelNodalForce.SelectedLinePoints(0)
                Dim pSelectedViewPoint2 As Drawing.Point = oSelectedModelNodalForce.SelectedLinePoints(1)
                g.DrawLine(New Drawing.Pen(roHighlightColor, 4), _
                pSelectedViewPoint1.X, pSelectedViewPoint1.Y, _
                pSelectedViewPoint2.X, pSelectedViewPoint2.Y)
            End If
            'Highlight selected force on member load if any
            If Not oSelectedModelForceOnMember Is Nothing Then
                Dim pSelectedViewPoint1 As Drawing.Point = oSelectedModelForceOnMember.SelectedLinePoints(0)
                Dim pSelectedViewPoint2 As Drawing.Point = oSelectedModelForceOnMember.SelectedLinePoints(1)
                g.DrawLine(New Drawing.Pen(roHighlightColor, 4), _
                pSelectedViewPoint1.X, pSelectedViewPoint1.Y, _
                pSelectedViewPoint2.X, pSelectedViewPoint2.Y)
            End If

            'Highlight selected continuous load if any
            If Not oSelectedModelContinuousLoad Is Nothing Then
                Dim pSelectedViewPoint1 As Drawing.Point = oSelectedModelContinuousLoad.SelectedLinePoints(0)
                Dim pSelectedViewPoint2 As Drawing.Point = oSelectedModelContinuousLoad.SelectedLinePoints(1)
                g.DrawLine(New Drawing.Pen(roHighlightColor, 4), _
                pSelectedViewPoint1.X, pSelectedViewPoint1.Y, _
                pSelectedViewPoint2.X, pSelectedViewPoint2.Y)
            End If
            ' The rubber band is drawn only in the state where pic_MouseMove builds it.
            If Not Me.WorkPlane Is Nothing AndAlso (bMouseDown And eMouseButton = Windows.Forms.MouseButtons.Left) Then
                Me.DrawSelectionRectangle(g)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Skips the default empty rectangle, so nothing shows before a drag begins.
    ''' </summary>
    Private Sub DrawSelectionRectangle(ByVal g As Drawing.Graphics)
        If Me.SelectionRectangle <> New Drawing.Rectangle Then
            g.DrawRectangle(New Pen(Drawing.Color.DarkGray, 2), Me.SelectionRectangle)
        End If
    End Sub

    Private Sub DrawNodalForce()

    End Sub

    ''' <summary>
    ''' Members without children get one diagram. Members with children get one diagram per child,
    ''' laid end to end along the parent's screen line in proportion to each child's length.
    ''' </summary>
    Private Sub DrawMemberResponse(ByVal g As Drawing.Graphics, ByVal oLine As clsMemberLine, _
    ByVal aAbsoluteMatrix(,) As Double, ByVal nCombinationNumber As Integer)
        Dim oMember As clsBeam = CType(oLine.ModelElementReference, clsBeam)
        Dim oStartPoint As Drawing.Point = oLine.ScreenStartPoint
        Dim oEndPoint As Drawing.Point = oLine.ScreenEndPoint
        If oMember.ChildMembers Is Nothing Then
            'Draw a single member response
            DrawSingleMemberResponse(g, oMember, oStartPoint, oEndPoint, aAbsoluteMatrix, nCombinationNumber)
        Else
            ' The parent's full length stays the divisor, so the rate is pixels per unit length.
            ' For a 6-unit member drawn 300 px long with children of 2 and 4, the first spans 0 to
            ' 100 px and the second 100 to 300 px.
            Dim nRemainingLength As Double = oMember.Length
            Dim oVector As New clsVector2D(oEndPoint.X - oStartPoint.X, oEndPoint.Y - oStartPoint.Y, False)
            Dim nLength As Double = oVector.Length()
            If nLength > 0.0 Then
                oVector.Normalize()
            End If
            Dim nStartLength As Double = 0.0
            For Each oChildBeam As clsBeam In oMember.ChildMembers
                Dim nScaleRate As Double = nLength / nRemainingLength
                Dim oStartLineViewPoint As Drawing.Point = _
                New Drawing.Point(oStartPoint.X + nStartLength * nScaleRate * oVector.i, _
                oStartPoint.Y + nStartLength * nScaleRate * oVector.j)
                Dim oEndLineViewPoint As Drawing.Point = _
                New Drawing.Point(oStartPoint.X + (nStartLength + oChildBeam.Length) _
                * nScaleRate * oVector.i, oStartPoint.Y + (nStartLength + oChildBeam.Length) * _
                nScaleRate * oVector.j)
                DrawSingleMemberResponse(g, oChildBeam, oStartLineViewPoint, oEndLineViewPoint, aAbsoluteMatrix, nCombinationNumber)
                nStartLength += oChildBeam.Length
            Next oChildBeam
        End If
    End Sub

    ''' <summary>
    ''' Draws one component of a support's reaction, chosen by SelectedReactionResponse, as a
    ''' labelled arrow at the support's projected location.
    ''' </summary>
    Private Sub DrawReaction(ByVal g As Drawing.Graphics, ByVal osupport As clsSupport, _
    ByVal aAbsoluteMatrix(,) As Double, ByVal CombinationNumber As Integer)
        'Draws only response of six member force-moment components
        If SelectedReactionResponse = -1 Then
            Exit Sub
        End If
        ' Supports with no stored reactions draw nothing.
        If osupport.Reactions.Count = 0 Then Exit Sub
        Dim nReactionValue As Double
        Dim oVectors(5) As System.Collections.Generic.List(Of Drawing.Point)
        Dim ForceColor As System.Drawing.Color
        Dim nForceVectorLength As Double

        'Get drawing coordinates
        Dim oDrawingPlanePoint As Drawing.Point = New Drawing.Point( _
        osupport.Location.rotx * nXScaleFactor + nXoffset, _
        pic.Height - (osupport.Location.rotz * nZScaleFactor + nZoffset))

        'Get drawing directions
        Dim oView1 As clsVector3D = New clsVector3D(aAbsoluteMatrix(0, 0), _
        aAbsoluteMatrix(1, 0), aAbsoluteMatrix(2, 0), False)
        Dim oView2 As clsVector3D = New clsVector3D(aAbsoluteMatrix(0, 1), _
        aAbsoluteMatrix(1, 1), aAbsoluteMatrix(2, 1), False)
        Dim oView3 As clsVector3D = New clsVector3D(aAbsoluteMatrix(0, 2), _
        aAbsoluteMatrix(1, 2), aAbsoluteMatrix(2, 2), False)

        Select Case SelectedReactionResponse
            Case 0
                nReactionValue = osupport.GetReactionForce(SelectedReactionResponse, CombinationNumber)
                ForceColor = Drawing.Color.Red
                ' Draw line 1 
                If nReactionValue <> 0.0 Then
                    If nReactionValue < 0.0 Then
                        oView1 = oView1.OppositeDirectionVector()
                    End If
                    ' A reaction of -30000 with a combination maximum of 60000 and factor 25 gives
                    ' a 25 px arrow, reversed and labelled "FX = -30.0kN".
                    nForceVectorLength = Math.Abs(nReactionValue / MaxFxReaction(CombinationNumber)) _
                    * 2.0 * ReactionScaleFactor
                    oVectors(0) = Me.DrawForceVector(g, nForceVectorLength, ForceColor, 1, False, _
                    oDrawingPlanePoint, oView1, oView3, "FX = " & String.Format("{0:0.0}", nReactionValue / 1000) & "kN")
                End If
            Case 1
                nReactionValue = osupport.GetReactionForce(SelectedReactionResponse, CombinationNumber)
                ForceColor = Drawing.Color.Green
                'Draw line 2
                If nReactionValue <> 0.0 Then
                    If nReactionValue < 0.0 Then
                        oView2 = oView2.OppositeDirectionVector()
                    End If
                    nForceVectorLength = Math.Abs(nReactionValue / MaxFyReaction(CombinationNumber)) _
                    * 2.0 * ReactionScaleFactor
                    oVectors(0) = Me.DrawForceVector(g, nForceVectorLength, ForceColor, 1, False, _
                    oDrawingPlanePoint, oView2, oView3, "FY = " & String.Format("{0:0.0}", nReactionValue / 1000) & "kN")
                End If
            Case 2
                nReactionValue = osupport.GetReactionForce(SelectedReactionResponse, CombinationNumber)
                ForceColor = Drawing.Color.Blue
                'Draw line 3
                If nReactionValue <> 0.0 Then
                    If nReactionValue < 0.0 Then
                        oView3 = oView3.OppositeDirectionVector()
                    End If

                    nForceVectorLength = Math.Abs(nReactionValue / MaxFzReaction(CombinationNumber)) _
                    * 2.0 * ReactionScaleFactor
                    oVectors(0) = Me.DrawForceVector(g, nForceVectorLength, ForceColor, 1, False, _
                    oDrawingPlanePoint, oView3, oView1, "FZ = " & String.Format("{0:0.0}", nReactionValue / 1000) & "kN")

                End If
            Case 3
                nReactionValue = osupport.GetReactionForce(SelectedReactionResponse, CombinationNumber)
                ForceColor = Drawing.Color.Red
                ' Draw line 1 
                If nReactionValue <> 0.0 Then
                    ' Moment arrows are not reversed for negative values; the sign appears only in
                    ' the label.
                    nForceVectorLength = Math.Abs(nReactionValue / MaxMxReaction(CombinationNumber)) _
                    * 2 * ReactionScaleFactor
                    oVectors(0) = Me.DrawForceVector(g, nForceVectorLength, ForceColor, 1, True, _
                    oDrawingPlanePoint, oView1, oView3, "MX = " & String.Format("{0:0.0}", nReactionValue / 1000) & "kNm")
                End If
            Case 4
                nReactionValue = osupport.GetReactionForce(SelectedReactionResponse, CombinationNumber)
                ForceColor = Drawing.Color.Green
                'Draw line 2
                If nReactionValue <> 0.0 Then
                    nForceVectorLength = Math.Abs(nReactionValue / MaxMyReaction(CombinationNumber)) _
                    * 2 * ReactionScaleFactor
                    oVectors(0) = Me.DrawForceVector(g, nForceVectorLength, ForceColor, 1, True, _
                    oDrawingPlanePoint, oView2, oView3, "MY = " & String.Format("{0:0.0}", nReactionValue / 1000) & "kNm")

                End If
            Case 5
                nReactionValue = osupport.GetReactionForce(SelectedReactionResponse, CombinationNumber)
                ForceColor = Drawing.Color.Blue
                'Draw line 3
                If nReactionValue <> 0.0 Then
                    nForceVectorLength = Math.Abs(nReactionValue / MaxMzReaction(CombinationNumber)) _
                    * 2 * ReactionScaleFactor
                    oVectors(0) = Me.DrawForceVector(g, nForceVectorLength, ForceColor, 1, True, _
                    oDrawingPlanePoint, oView3, oView1, "MZ = " & String.Format("{0:0.0}", nReactionValue / 1000) & "kNm")
                End If
        End Select

    End Sub



    ''' <summary>
    ''' Fills a polygon whose edge runs from the member start, through every result point offset
    ''' perpendicular to the member by its value, to the member end. The peak value is labelled
    ''' unless it is below 0.1 after dividing by 1000.
    ''' </summary>
    Private Sub DrawSingleMemberResponse(ByVal g As Drawing.Graphics, ByVal oMember As clsBeam, _
    ByVal oStartPoint As Drawing.Point, ByVal oEndPoint As Drawing.Point, _
    ByVal aAbsoluteMatrix(,) As Double, ByVal nCombinationNumber As Integer)
        Dim nMaxValuePoint As Integer
        Dim oResponseString As String
        Dim nShowValues As Boolean
        Dim nMaxAbsValue As Double

        'Draws only response of six member force-moment components
        If SelectedMemberResponse = -1 Then
            Exit Sub
        End If
        oResponseString = ""
        nShowValues = True

        ' Results of the requested combination; ForcePoints or MomentPoints supply positions and
        ' vector values.
        Dim oResults As clsBeamResults = oMember.Results(nCombinationNumber)
        Dim oForcePoints As List(Of clsResultVector) = Nothing
        Dim nComponentIndex As Integer = 0
        Select Case SelectedMemberResponse
            Case 0
                oForcePoints = oResults.ForcePoints
                nComponentIndex = 0
                oResponseString = "Fx = " & String.Format("{0:0.0}", oMember.MaxFx(nCombinationNumber) / 1000) & "kN"
                nMaxValuePoint = oMember.MaxFxPoint(nCombinationNumber)
                nMaxAbsValue = oMember.MaxFx(nCombinationNumber) / 1000
            Case 1
                oForcePoints = oResults.ForcePoints
                nComponentIndex = 1
                oResponseString = "Fy = " & String.Format("{0:0.0}", oMember.MaxFy(nCombinationNumber) / 1000) & "kN"
                nMaxValuePoint = oMember.MaxFyPoint(nCombinationNumber)
                nMaxAbsValue = oMember.MaxFy(nCombinationNumber) / 1000
            Case 2
                oForcePoints = oResults.ForcePoints
                nComponentIndex = 2
                oResponseString = "Fz = " & String.Format("{0:0.0}", oMember.MaxFz(nCombinationNumber) / 1000) & "kN"
                nMaxValuePoint = oMember.MaxFzPoint(nCombinationNumber)
                nMaxAbsValue = oMember.MaxFz(nCombinationNumber) / 1000
            Case 3
                oForcePoints = oResults.MomentPoints
                nComponentIndex = 0
                oResponseString = "Mx = " & String.Format("{0:0.0}", oMember.MaxMx(nCombinationNumber) / 1000) & "kNm"
                nMaxValuePoint = oMember.MaxMxPoint(nCombinationNumber)
                nMaxAbsValue = oMember.MaxMx(nCombinationNumber) / 1000
            Case 4
                oForcePoints = oResults.MomentPoints
                nComponentIndex = 1
                oResponseString = "My = " & String.Format("{0:0.0}", oMember.MaxMy(nCombinationNumber) / 1000) & "kNm"
                nMaxValuePoint = oMember.MaxMyPoint(nCombinationNumber)
                nMaxAbsValue = oMember.MaxMy(nCombinationNumber) / 1000
            Case 5
                oForcePoints = oResults.MomentPoints
                nComponentIndex = 2
                oResponseString = "Mz = " & String.Format("{0:0.0}", oMember.MaxMz(nCombinationNumber) / 1000) & "kNm"
                nMaxValuePoint = oMember.MaxMzPoint(nCombinationNumber)
                nMaxAbsValue = oMember.MaxMz(nCombinationNumber) / 1000
        End Select
        ' Peaks below 0.1 after the division by 1000 are not labelled.
        If Abs(nMaxAbsValue) < 0.1 Then
            nShowValues = False
        End If


        'Get screen vector
        Dim nVecX As Double = oEndPoint.X - oStartPoint.X
        Dim nVecY As Double = oEndPoint.Y - oStartPoint.Y
        Dim oDrawingVector As New clsVector2D(nVecX, nVecY, False)
        Dim nDrawLength As Double = oDrawingVector.Length()
        If nDrawLength > 0.000001 Then
            oDrawingVector.Normalize()
        End If

        'Calculate resize ratio
        Dim nRatio As Double = nDrawLength / oMember.Length
        ' The diagram is normalised by the model-wide maximum of the component, and a value near
        ' zero is replaced by 1 to avoid dividing by zero.
        Dim nMaxMemberReaction As Double = Model.MaxMemberReactions(SelectedMemberResponse)
        If Abs(nMaxMemberReaction) < 1.0E-09 Then
            nMaxMemberReaction = 1.0
        End If

        'Define distribution factor
        'The maximum value will be represented by a line 4 * MemberForceScaleFactor units long
        Dim nMaxLineLength As Double = 4 * MemberForceScaleFactor
        ' With factor 25 the maximum draws 100 px tall; a value of 50 against a maximum of 200
        ' draws 25 px.
        Dim nDistributionFactor As Double = nMaxLineLength / nMaxMemberReaction

        'Get points
        Dim oViewPoints(oForcePoints.Count() + 1) As Drawing.Point
        'The starting point will be (0,0)
        oViewPoints(0) = New Drawing.Point(oStartPoint.X, oStartPoint.Y)

        Dim c1 As System.Drawing.Color
        c1 = Drawing.Color.FromArgb(100, 40, 255, 40)
        Dim p1 As New System.Drawing.Pen(Drawing.Color.FromArgb(220, 40, 255, 40), 1.0)

        Dim oView As clsVector3D
        Dim oResponseBrush As New System.Drawing.SolidBrush(c1)
        ' Picks the member base vector used as the offset direction for each component, reversed
        ' for the moments Mx and My, together with a translucent fill colour.
        Select Case SelectedMemberResponse
            Case 0
                oView = oMember.SpaceBase(2)
                oResponseBrush = New System.Drawing.SolidBrush(System.Drawing.Color.FromArgb(150, 255, 0, 0))
            Case 1
                oView = oMember.SpaceBase(1)
                oResponseBrush = New System.Drawing.SolidBrush(System.Drawing.Color.FromArgb(150, 0, 255, 0))
            Case 2
                oView = oMember.SpaceBase(2)
                oResponseBrush = New System.Drawing.SolidBrush(System.Drawing.Color.FromArgb(150, 0, 0, 255))
            Case 3
                oView = oMember.SpaceBase(2).OppositeDirectionVector()
                oResponseBrush = New System.Drawing.SolidBrush(System.Drawing.Color.FromArgb(150, 255, 0, 0))
            Case 4
                oView = oMember.SpaceBase(2).OppositeDirectionVector()
                oResponseBrush = New System.Drawing.SolidBrush(System.Drawing.Color.FromArgb(150, 0, 255, 0))
            Case 5
                oView = oMember.SpaceBase(1)
                oResponseBrush = New System.Drawing.SolidBrush(System.Drawing.Color.FromArgb(150, 0, 0, 255))
            Case Else
                oView = oMember.SpaceBase(2).OppositeDirectionVector()
        End Select

        ' The polygon holds the start point in slot 0, one point per result position, and the end
        ' point in the last slot.
        For nPoint As Integer = 0 To oForcePoints.Count() - 1

            ' The raw component value becomes pixels through the distribution factor.
            Dim nActionValue As Double = oForcePoints(nPoint).Vector.GetComponent(nComponentIndex) _
            * nDistributionFactor
            'Calculate action vector
            Dim oActionVector As clsVector3D = New clsVector3D( _
                    oView.i * nActionValue, _
                    oView.j * nActionValue, _
                    oView.k * nActionValue, False)


            'Transform to global coordinates
            Dim aLocalValue(2) As Double
            aLocalValue(0) = oActionVector.i
            aLocalValue(1) = oActionVector.j
            aLocalValue(2) = oActionVector.k

            ' Rotates the offset by the view matrix; rows 0 and 2 of the result map to screen x
            ' and screen up.
            Dim aGlobalResponseValue() As Double = _
                MatrixMultiply(aAbsoluteMatrix, aLocalValue)

            'Calculate point and add into the stack
            Dim oPoint As New Drawing.Point
            'Get absolute vector in x - z points
            oPoint.X = CType(oStartPoint.X + nRatio * oForcePoints(nPoint).Position _
            * oDrawingVector.i + aGlobalResponseValue(0), Integer)
            ' Screen y subtracts the up component because screen y grows downward.
            oPoint.Y = CType(oStartPoint.Y + nRatio * oForcePoints(nPoint).Position _
            * oDrawingVector.j - aGlobalResponseValue(2), Integer)

            'Display member label
            If nPoint = nMaxValuePoint AndAlso nShowValues Then
                ' The peak label is drawn centred at the peak point of the diagram.
                Dim oStringFormat As New Drawing.StringFormat
                oStringFormat.LineAlignment = Drawing.StringAlignment.Center
                oStringFormat.Alignment = Drawing.StringAlignment.Center

                Dim oFont As New Drawing.Font("Sans", FontSize)
                Dim oSolidBrushColor As System.Drawing.Color = Drawing.Color.Black

                g.DrawString(oResponseString, oFont, New Drawing.SolidBrush(oSolidBrushColor), _
                oPoint.X, oPoint.Y, oStringFormat)
            End If

            oViewPoints(nPoint + 1) = oPoint
        Next
        ' The last point returns the outline to the member end, and FillPolygon closes it back to
        ' the start along the member.
        oViewPoints(oForcePoints.Count() + 1) = New Drawing.Point(oEndPoint.X, oEndPoint.Y)
        g.FillPolygon(oResponseBrush, oViewPoints)
        oResponseBrush = Nothing
        oMember = Nothing
        oResults = Nothing
    End Sub

    ''' <summary>
    ''' A 120 by 110 px panel 10 px from the top-right corner, with a 4 px drop shadow, listing the
    ''' six displacement components of the node.
    ''' </summary>
    Private Sub DrawNodeResults(ByVal g As Drawing.Graphics, ByVal oNode As clsNode, ByVal nCombinationNumber As Integer)

        'Get coordinates
        Dim oFrameStart As New Drawing.Point(pic.Width - 120 - 10, 10)
        'Draw shadow
        Dim oFrameRectangle As New Drawing.Rectangle(oFrameStart.X + 4, _
        oFrameStart.Y + 4, 120, 110)
        Dim oFrameBrush As New Drawing.SolidBrush(Drawing.Color.FromArgb(100, 160, 160, 160))
        g.FillRectangle(oFrameBrush, oFrameRectangle)

        'Draw background
        oFrameRectangle = New Drawing.Rectangle(oFrameStart.X, oFrameStart.Y, 120, 110)
        oFrameBrush = New Drawing.SolidBrush(Drawing.Color.FromArgb(255, 245, 228, 156))
        g.FillRectangle(oFrameBrush, oFrameRectangle)

        Dim oStringFormat As New Drawing.StringFormat
        oStringFormat.Alignment = Drawing.StringAlignment.Near
        oStringFormat.LineAlignment = Drawing.StringAlignment.Near

        ' Displacements are scaled by 1,000,000 and shown with three decimals, so the text equals
        ' the value times 1000. For example, 0.0012346 becomes 1235 and then "1.235". Rotations
        ' are scaled by 10,000 and shown with four decimals.
        Dim nDeformationDX As Integer = CType(oNode.GetDofDeformation(0, nCombinationNumber) * 1000000, Integer)
        Dim nDeformationDY As Integer = CType(oNode.GetDofDeformation(1, nCombinationNumber) * 1000000, Integer)
        Dim nDeformationDZ As Integer = CType(oNode.GetDofDeformation(2, nCombinationNumber) * 1000000, Integer)
        Dim nRotationRX As Integer = CType(oNode.GetDofDeformation(3, nCombinationNumber) * 10000, Integer)
        Dim nRotationRY As Integer = CType(oNode.GetDofDeformation(4, nCombinationNumber) * 10000, Integer)
        Dim nRotationRZ As Integer = CType(oNode.GetDofDeformation(5, nCombinationNumber) * 10000, Integer)

        'Display values
        DrawText(g, "Deformations", "Sans", FontSize, oFrameStart.X + 3, _
        CType(oFrameStart.Y, Integer), Drawing.Color.Black, 0.0, oStringFormat)
        DrawText(g, "UX: " & SetDecimalPlace(nDeformationDX, 3) & " mm", "Sans", FontSize, oFrameStart.X + 3, _
        CType(oFrameStart.Y + 14 + 3, Integer), Drawing.Color.Black, 0.0, oStringFormat)
        DrawText(g, "UY: " & SetDecimalPlace(nDeformationDY, 3) & " mm", "Sans", FontSize, oFrameStart.X + 3, _
      CType(oFrameStart.Y + 28 + 3, Integer), Drawing.Color.Black, 0.0, oStringFormat)
        DrawText(g, "UZ: " & SetDecimalPlace(nDeformationDZ, 3) & " mm", "Sans", FontSize, oFrameStart.X + 3, _
      CType(oFrameStart.Y + 42 + 3, Integer), Drawing.Color.Black, 0.0, oStringFormat)
        DrawText(g, "RX: " & SetDecimalPlace(nRotationRX, 4) & " rad", "Sans", FontSize, oFrameStart.X + 3, _
      CType(oFrameStart.Y + 56 + 3, Integer), Drawing.Color.Black, 0.0, oStringFormat)
        DrawText(g, "RY: " & SetDecimalPlace(nRotationRY, 4) & " rad", "Sans", FontSize, oFrameStart.X + 3, _
      CType(oFrameStart.Y + 70 + 3, Integer), Drawing.Color.Black, 0.0, oStringFormat)
        DrawText(g, "RZ: " & SetDecimalPlace(nRotationRZ, 4) & " rad", "Sans", FontSize, oFrameStart.X + 3, _
      CType(oFrameStart.Y + 84 + 3, Integer), Drawing.Color.Black, 0.0, oStringFormat)
    End Sub

    ''' <summary>
    ''' Same panel layout, listing the six reaction components of a support with rows 14 px apart.
    ''' </summary>
    Private Sub DrawSupportResults(ByVal g As Drawing.Graphics, ByVal oSupport As clsSupport, ByVal nCombinationNumber As Integer)

        'Get coordinates
        Dim oFrameStart As New Drawing.Point(pic.Width - 120 - 10, 10)
        'Draw shadow
        Dim oFrameRectangle As New Drawing.Rectangle(oFrameStart.X + 4, _
        oFrameStart.Y + 4, 120, 110)
        Dim oFrameBrush As New Drawing.SolidBrush(Drawing.Color.FromArgb(100, 160, 160, 160))
        g.FillRectangle(oFrameBrush, oFrameRectangle)

        'Draw background
        oFrameRectangle = New Drawing.Rectangle(oFrameStart.X, oFrameStart.Y, 120, 110)
        oFrameBrush = New Drawing.SolidBrush(Drawing.Color.FromArgb(255, 245, 228, 156))
        g.FillRectangle(oFrameBrush, oFrameRectangle)

        Dim oStringFormat As New Drawing.StringFormat
        oStringFormat.Alignment = Drawing.StringAlignment.Near
        oStringFormat.LineAlignment = Drawing.StringAlignment.Near

        ' Reactions are rounded to whole numbers and shown with three decimals, so the text is the
        ' value divided by 1000: 15250 becomes "15.250".
        Dim nDeformationDX As Integer = CType(oSupport.GetReactionForce(0, nCombinationNumber), Integer)
        Dim nDeformationDY As Integer = CType(oSupport.GetReactionForce(1, nCombinationNumber), Integer)
        Dim nDeformationDZ As Integer = CType(oSupport.GetReactionForce(2, nCombinationNumber), Integer)
        Dim nRotationRX As Integer = CType(oSupport.GetReactionForce(3, nCombinationNumber), Integer)
        Dim nRotationRY As Integer = CType(oSupport.GetReactionForce(4, nCombinationNumber), Integer)
        Dim nRotationRZ As Integer = CType(oSupport.GetReactionForce(5, nCombinationNumber), Integer)

        'Display values
        DrawText(g, "Support reactions", "Sans", FontSize, oFrameStart.X + 3, _
        CType(oFrameStart.Y, Integer), Drawing.Color.Black, 0.0, oStringFormat)
        DrawText(g, "UX: " & SetDecimalPlace(nDeformationDX, 3) & " kN", "Sans", FontSize, oFrameStart.X + 3, _
        CType(oFrameStart.Y + 14 + 3, Integer), Drawing.Color.Black, 0.0, oStringFormat)
        DrawText(g, "UY: " & SetDecimalPlace(nDeformationDY, 3) & " kN", "Sans", FontSize, oFrameStart.X + 3, _
      CType(oFrameStart.Y + 28 + 3, Integer), Drawing.Color.Black, 0.0, oStringFormat)
        DrawText(g, "UZ: " & SetDecimalPlace(nDeformationDZ, 3) & " kN", "Sans", FontSize, oFrameStart.X + 3, _
      CType(oFrameStart.Y + 42 + 3, Integer), Drawing.Color.Black, 0.0, oStringFormat)
        DrawText(g, "RX: " & SetDecimalPlace(nRotationRX, 3) & " kNm", "Sans", FontSize, oFrameStart.X + 3, _
      CType(oFrameStart.Y + 56 + 3, Integer), Drawing.Color.Black, 0.0, oStringFormat)
        DrawText(g, "RY: " & SetDecimalPlace(nRotationRY, 3) & " kNm", "Sans", FontSize, oFrameStart.X + 3, _
      CType(oFrameStart.Y + 70 + 3, Integer), Drawing.Color.Black, 0.0, oStringFormat)
        DrawText(g, "RZ: " & SetDecimalPlace(nRotationRZ, 3) & " kNm", "Sans", FontSize, oFrameStart.X + 3, _
      CType(oFrameStart.Y + 84 + 3, Integer), Drawing.Color.Black, 0.0, oStringFormat)
    End Sub

    ''' <summary>
    ''' Formats a scaled integer by inserting a decimal separator nDecimals digits from the right.
    ''' For example, 1234 with 3 gives "1.234", 12 with 3 gives "0.012", and -5 with 4 gives
    ''' "-0.0005".
    ''' </summary>
    Private Function SetDecimalPlace(ByVal nNumber As Integer, ByVal nDecimals As Integer) As String
        Dim nTestDouble As Double = 1.1
        Dim szDecimalSeparator As String
        ' The separator is detected by formatting 1.1 with the current culture.
        If nTestDouble.ToString().Contains(",") Then
            szDecimalSeparator = ","
        Else
            szDecimalSeparator = "."
        End If
        Dim szNumber As String
        szNumber = nNumber.ToString
        Dim NewNumber As String = ""
        Dim nCounter As Integer = 0
        Dim bIsNegative As Boolean = False
        If szNumber.StartsWith("-") Then
            bIsNegative = True
        End If
        szNumber = szNumber.Replace("-", "")
        ' Numbers with no more digits than decimals get a leading "0", the separator and zero
        ' padding: 999 with 3 gives "0.999".
        If nDecimals >= szNumber.Length() Then
            Dim nZeros As Integer = nDecimals - szNumber.Length()
            Dim szZeros As String = ReturnZeros(nZeros)
            Return If(bIsNegative, "-", "") & "0" & szDecimalSeparator & szZeros & szNumber

        Else
            ' Walks the digits from the right and puts the separator in front of the digit at
            ' position nDecimals.
            For i As Integer = (szNumber.Length() - 1) To 0 Step -1
                Dim szCurCharacter As String = szNumber.Substring(i, 1)
                If nCounter = nDecimals Then
                    NewNumber = szCurCharacter & szDecimalSeparator & NewNumber
                Else
                    NewNumber = szCurCharacter & NewNumber
                End If
                nCounter += 1
            Next
            If bIsNegative Then
                NewNumber = "-" & NewNumber
            End If

            Return NewNumber
        End If
    End Function


    ''' <summary>
    ''' Zero or a negative count gives an empty string.
    ''' </summary>
    Private Function ReturnZeros(ByVal nZeros As Integer) As String
        Dim szZeros As String = ""
        For i As Integer = 1 To nZeros
            szZeros &= "0"
        Next
        Return szZeros
    End Function

    ''' <summary>
    ''' Draws a 6 px black dot at the node's location plus its first three displacement components
    ''' times ModifiedDeformationScale, rotated with the given matrix.
    ''' </summary>
    Private Sub DrawDeformedNode(ByVal g As Drawing.Graphics, ByVal oNode As clsNode, ByVal aRotMat(,) As Double, ByVal nCombinationNumber As Integer)
        'Get deformed coordinates
        Dim oNodeLocation As clsPoint3D = oNode.Location
        oNodeLocation.x += oNode.GetDofDeformation(0, nCombinationNumber) * ModifiedDeformationScale
        oNodeLocation.y += oNode.GetDofDeformation(1, nCombinationNumber) * ModifiedDeformationScale
        oNodeLocation.z += oNode.GetDofDeformation(2, nCombinationNumber) * ModifiedDeformationScale
        oNodeLocation.SetRotatedPoint(aRotMat, _oRotationPivotPoint)
        Dim oDrawingPoint As New Drawing.Point(oNodeLocation.rotx * nXScaleFactor + nXoffset, _
        pic.Height - (oNodeLocation.rotz * nZScaleFactor + nZoffset))

        Dim oCircleRect As New Drawing.Rectangle(oDrawingPoint.X - 3, _
        oDrawingPoint.Y - 3, 6, 6)
        g.FillEllipse(New Drawing.SolidBrush(Drawing.Color.Black), oCircleRect)
        oNodeLocation = Nothing
    End Sub

    ''' <summary>
    ''' A member with children draws each child from that child's own nodes and results.
    ''' </summary>
    Private Sub DrawDeformedMember(ByVal g As Drawing.Graphics, ByVal oMember As clsBeam, ByVal aRotMat(,) As Double, ByVal nCombinationNumber As Integer)
        If oMember.ChildMembers Is Nothing Then
            'Draw a single deformed member
            DrawSingleDeformedMember(g, oMember, aRotMat, nCombinationNumber)
        Else
            For Each oChildMember As clsBeam In oMember.ChildMembers
                DrawSingleDeformedMember(g, oChildMember, aRotMat, nCombinationNumber)
            Next oChildMember
        End If
    End Sub

    ''' <summary>
    ''' Draws the deflected line as straight segments between result points. Each point sits along
    ''' the chord between the displaced end nodes, offset by its local transverse deflection scaled
    ''' by ModifiedDeformationScale. Nothing is drawn when the combination has no deformations.
    ''' </summary>
    Private Sub DrawSingleDeformedMember(ByVal g As Drawing.Graphics, ByVal oMember As clsMember, ByVal aRotMat(,) As Double, ByVal nCombinationNumber As Integer)
        Dim oBeam As clsBeam = oMember
        Dim oResults As clsBeamResults = oBeam.Results(nCombinationNumber)
        'The calculation will take care de drawing scale. 
        'Do not multiply by canvas scale
        If Not oResults.Deformations Is Nothing Then
            'Get Deformations
            Dim oStartNode As clsNode = oBeam.StartNode
            Dim oEndNode As clsNode = oBeam.EndNode
            Dim oStartNodeLocation As clsPoint3D = oStartNode.Location
            Dim oEndNodeLocation As clsPoint3D = oEndNode.Location

            'Get deformed coordinates
            oStartNodeLocation.x += oStartNode.GetDofDeformation(0, nCombinationNumber) * ModifiedDeformationScale
            oStartNodeLocation.y += oStartNode.GetDofDeformation(1, nCombinationNumber) * ModifiedDeformationScale
            oStartNodeLocation.z += oStartNode.GetDofDeformation(2, nCombinationNumber) * ModifiedDeformationScale
            oEndNodeLocation.x += oEndNode.GetDofDeformation(0, nCombinationNumber) * ModifiedDeformationScale
            oEndNodeLocation.y += oEndNode.GetDofDeformation(1, nCombinationNumber) * ModifiedDeformationScale
            oEndNodeLocation.z += oEndNode.GetDofDeformation(2, nCombinationNumber) * ModifiedDeformationScale
            ' Chord between the displaced end nodes; each result position is placed along it.
            Dim dx As Double = oEndNodeLocation.x - oStartNodeLocation.x
            Dim dy As Double = oEndNodeLocation.y - oStartNodeLocation.y
            Dim dz As Double = oEndNodeLocation.z - oStartNodeLocation.z
            Dim nOriginalLength As Double = Math.Sqrt(dx * dx + dy * dy + dz * dz)
            Dim oAlignmentVector As New clsVector3D(dx, dy, dz, True)
            ' Scales positions measured along the member to the length of the displaced chord.
            Dim nRatio As Double = nOriginalLength / oMember.Length

            'Local base of the member
            Dim aElementBase() As clsVector3D = oBeam.SpaceBase
            'Global to absolute transformation matrix
            Dim aGlobalToAbs(,) As Double = Transpose(New Double(,) { _
                {aElementBase(0).i, aElementBase(0).j, aElementBase(0).k}, _
                {aElementBase(1).i, aElementBase(1).j, aElementBase(1).k}, _
                {aElementBase(2).i, aElementBase(2).j, aElementBase(2).k}})

            'Render 2D by rotating points according to location vector
            'and scaling them accordingly
            Dim oFirstDrawingPoint As clsPoint3D = Nothing
            ' The transpose puts the base vectors in the columns, mapping local values to global
            ' ones. The local x component is set to 0 because position along the chord already
            ' accounts for the axial direction.
            For nPoint As Integer = 0 To oResults.TiltedDeformations.Count() - 1

                Dim oTiltedVector As clsResultVector = oResults.TiltedDeformations(nPoint)
                'Transform vector to absolute coordinates
                Dim aLocalValues(2) As Double
                aLocalValues(0) = 0.0
                aLocalValues(1) = oTiltedVector.Vector.j * ModifiedDeformationScale
                aLocalValues(2) = oTiltedVector.Vector.k * ModifiedDeformationScale
                'Transform local to global coordinates
                Dim aDeformedValues() As Double = _
                    MatrixMultiply(aGlobalToAbs, aLocalValues)
                'Get original location vector in global coordinates
                Dim nOriginalLocation As Double = oTiltedVector.Position * nRatio
                Dim oAbsoluteMemberPoint As New clsPoint3D
                oBeam.GetLocalXVector(True)
                oAbsoluteMemberPoint.x = oStartNodeLocation.x + oAlignmentVector.i * nOriginalLocation + aDeformedValues(0)
                oAbsoluteMemberPoint.y = oStartNodeLocation.y + oAlignmentVector.j * nOriginalLocation + aDeformedValues(1)
                oAbsoluteMemberPoint.z = oStartNodeLocation.z + oAlignmentVector.k * nOriginalLocation + aDeformedValues(2)

                oAbsoluteMemberPoint.SetRotatedPoint(aRotMat, _
                _oRotationPivotPoint)

                ' The first point only starts the line; each later point joins the previous one
                ' with a 1 px segment.
                If nPoint > 0 Then
                    'Draw line
                    Dim oFirstViewPoint As New Drawing.Point(oFirstDrawingPoint.rotx * nXScaleFactor + nXoffset, _
                    pic.Height - (oFirstDrawingPoint.rotz * nZScaleFactor + nZoffset))
                    Dim oSecondViewPoint As New Drawing.Point(oAbsoluteMemberPoint.rotx * nXScaleFactor + nXoffset, _
                    pic.Height - (oAbsoluteMemberPoint.rotz * nZScaleFactor + nZoffset))

                    Dim oPen As New Drawing.Pen(Drawing.Color.FromArgb(255, 30, 30, 30), 1.0)
                    g.DrawLine(oPen, oFirstViewPoint.X, oFirstViewPoint.Y, _
                    oSecondViewPoint.X, oSecondViewPoint.Y)

                End If
                oFirstDrawingPoint = oAbsoluteMemberPoint
            Next
            oBeam = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Draws six arrows at fifths of the screen span, each sized by its interpolated value against
    ''' the model's largest continuous load, with a line joining their tails. It returns the first
    ''' and last tail points, which the caller uses for picking and highlighting.
    ''' </summary>
    Private Function DrawTrapezoidalLoad(ByVal g As Drawing.Graphics, ByVal dStartLoad As Double, _
    ByVal dEndLoad As Double, ByVal oColor As Drawing.Color, _
    ByVal nLineThickness As Integer, ByVal oStartPoint As Drawing.Point, ByVal oEndPoint As Drawing.Point, _
    ByVal oDirection As clsVector3D, ByVal oPerpendicularVector As clsVector3D) _
    As List(Of Drawing.Point)
        Dim nDx As Double = oEndPoint.X - oStartPoint.X
        Dim nDy As Double = oEndPoint.Y - oStartPoint.Y
        Dim nLenX As Double = nDx / 5.0
        Dim nLenY As Double = nDy / 5.0
        ' The value steps by a fifth of the difference: start 2 and end 12 give 2, 4, 6, 8, 10 and
        ' 12.
        Dim nLoadDif As Double = (dEndLoad - dStartLoad) / 5.0
        'Divide each member in five elements
        Dim ptCurrentVector As New Drawing.Point
        Dim aLinePoints(5) As Drawing.Point
        Dim aParallelLinePoints(5) As Drawing.Point
        Dim nActionValue As Double = Math.Abs(dStartLoad)
        Dim nActionAbsValue As Double = Math.Abs(dStartLoad)
        For nLine As Integer = 0 To 5
            'Get vector to draw
            Dim oViewPosition As New Drawing.Point(oStartPoint.X + nLine * nLenX, _
            oStartPoint.Y + nLine * nLenY)
            Dim oDrawingDirection As clsVector3D = oDirection
            Dim bIsSameDirection As Boolean = True
            Dim dActionValue As Double = dStartLoad + nLine * nLoadDif
            ' Each arrow takes its own sign, so a load that changes sign flips arrows part way
            ' along.
            If dActionValue < 0 Then
                oDrawingDirection = oDrawingDirection.OppositeDirectionVector()
                bIsSameDirection = Not bIsSameDirection
            End If
            'Get module ratio based on maximum load. If no loads exist
            'all arrows will have the same module
            Dim nModuleLenghtRatio As Double = 1
            If Model.MaxContinuousLoadValue > 0.0 Then
                nModuleLenghtRatio = Math.Abs(dActionValue) / Me.Model.MaxContinuousLoadValue
            End If
            ' The screen arrow comes from the direction's i and k components, with k pointing up.
            ' A value of 5 against a maximum of 10 with MaxLoadSize 50 gives a 25 px arrow.
            Dim oModuleVector As New Drawing.Point(oDrawingDirection.i * nModuleLenghtRatio * _dMaxLoadSize, _
             oDrawingDirection.k * nModuleLenghtRatio * _dMaxLoadSize)
            ' The tail sits behind the tip; the y component is added because screen y grows
            ' downward.
            Dim oCustomVector As New System.Drawing.Point(oViewPosition.X - oModuleVector.X, _
            oViewPosition.Y + oModuleVector.Y)

            Dim ptSecondVector As Drawing.Point = oViewPosition
            g.DrawLine(New Drawing.Pen(oColor, nLineThickness), oCustomVector.X, oCustomVector.Y, _
            ptSecondVector.X, ptSecondVector.Y)

            'Draw arrow head if segment is not too short
            If GetDistance(oCustomVector, ptSecondVector) > 15.0 Then
                DrawArrowHead(g, oViewPosition, oDrawingDirection, oColor, 1, oPerpendicularVector, False)
            End If
            ' The empty point marks the first arrow, which has no earlier tail to join.
            If Not ptCurrentVector.IsEmpty Then
                'Draw connecting line
                g.DrawLine(New Drawing.Pen(oColor, nLineThickness), _
                oCustomVector.X, oCustomVector.Y, _
                ptCurrentVector.X, ptCurrentVector.Y)
                aLinePoints(nLine) = ptCurrentVector
                aParallelLinePoints(nLine) = oCustomVector
            End If
            ptCurrentVector = oCustomVector
        Next
        ' Slot 1 holds the first arrow's tail and slot 5 the last arrow's tail: the two ends of
        ' the joining line.
        Return New List(Of Drawing.Point) From {aLinePoints(1), aParallelLinePoints(5)}
    End Function

    ''' <summary>
    ''' Uniform version: six arrows of equal length, all in the direction given by the load's sign,
    ''' with an arrow head on each and a line joining their tails. It returns the first and last
    ''' tail points.
    ''' </summary>
    Private Function DrawContinuousLoad(ByVal g As Drawing.Graphics, ByVal nLoad As Double, _
    ByVal oColor As Drawing.Color, ByVal nLineThickness As Integer, ByVal oStartPoint As Drawing.Point, _
    ByVal oEndPoint As Drawing.Point, ByVal oDirection As clsVector3D, ByVal oPerpendicularVector As clsVector3D) _
        As List(Of Drawing.Point)
        Dim nDx As Double = oEndPoint.X - oStartPoint.X
        Dim nDy As Double = oEndPoint.Y - oStartPoint.Y
        Dim nLenX As Double = nDx / 5.0
        Dim nLenY As Double = nDy / 5.0
        'Divide each member in five elements
        Dim ptCurrentVector As New Drawing.Point
        Dim aLinePoints(5) As Drawing.Point
        Dim aParallelLinePoints(5) As Drawing.Point
        Dim nModuleLenghtRatio As Double = 1
        If Model.MaxContinuousLoadValue > 0.0 Then
            nModuleLenghtRatio = Math.Abs(nLoad) / Me.Model.MaxContinuousLoadValue
        End If
        Dim oDrawingDirection As clsVector3D = oDirection
        Dim bIsSameDirection As Boolean = True

        If nLoad < 0 Then
            oDrawingDirection = oDrawingDirection.OppositeDirectionVector()
            bIsSameDirection = Not bIsSameDirection
        End If
        For i As Integer = 0 To 5
            Dim oViewPosition As New Drawing.Point(oStartPoint.X + i * nLenX, _
            oStartPoint.Y + i * nLenY)

            Dim oModuleVector As New Drawing.Point(oDrawingDirection.i * nModuleLenghtRatio * _dMaxLoadSize, _
              oDrawingDirection.k * nModuleLenghtRatio * _dMaxLoadSize)
            Dim oCustomVector As New System.Drawing.Point(oViewPosition.X - oModuleVector.X, _
            oViewPosition.Y + oModuleVector.Y)
            Dim ptSecondVector As Drawing.Point = oViewPosition
            g.DrawLine(New Drawing.Pen(oColor, nLineThickness), oCustomVector.X, oCustomVector.Y, _
            ptSecondVector.X, ptSecondVector.Y)
            DrawArrowHead(g, oViewPosition, oDrawingDirection, oColor, 1, oPerpendicularVector, False)
            If Not ptCurrentVector.IsEmpty Then
                'Draw connecting line
                g.DrawLine(New Drawing.Pen(oColor, nLineThickness), _
                oCustomVector.X, oCustomVector.Y, _
                ptCurrentVector.X, ptCurrentVector.Y)
                aLinePoints(i) = ptCurrentVector
                aParallelLinePoints(i) = oCustomVector
            End If
            ptCurrentVector = oCustomVector
        Next
        Return New List(Of Drawing.Point) From {aLinePoints(1), aParallelLinePoints(5)}
    End Function

    ''' <summary>
    ''' Screen distance from a point to a line whose ends are trimmed by 15 px, so that nodes at the
    ''' ends win over the member. It also reports which half the point projects onto. For the line
    ''' (0,0)-(100,0) and the point (50,6), the trimmed line is (15,0)-(85,0); the projection is 35
    ''' of 70, the distance is 6 and the nearer end is Start.
    ''' </summary>
    Private Function GetDistanceToLine(ByVal oPoint As Drawing.Point, ByVal oLinePoint1 As Drawing.Point, _
    ByVal oLinePoint2 As Drawing.Point, ByRef nCloserEnd As clsMember.MemberEnds) As Double
        Dim nValue As Double = 10000000.0

        Dim nXdif As Integer
        Dim nYdif As Integer

        nXdif = CType(oLinePoint2.X - oLinePoint1.X, Integer)
        nYdif = CType(oLinePoint2.Y - oLinePoint1.Y, Integer)

        ' Returning 100 keeps zero-length lines far outside the 10 px snap tolerance.
        If nXdif = 0 And nYdif = 0 Then
            'Line has no length, so distance is 100 units
            Return 100.0
        End If

        'Get height vector
        Dim oLineVector As New clsVector2D(nXdif, nYdif, True)
        Dim oAdjustedPoint1 As New Drawing.Point
        Dim oAdjustedPoint2 As New Drawing.Point

        'Leave a margin of 15 units to give way to nodes
        oAdjustedPoint1.X = oLinePoint1.X + 15 * oLineVector.i
        oAdjustedPoint1.Y = oLinePoint1.Y + 15 * oLineVector.j
        oAdjustedPoint2.X = oLinePoint2.X - 15 * oLineVector.i
        oAdjustedPoint2.Y = oLinePoint2.Y - 15 * oLineVector.j

        'Check distance to line
        'Get a vector going from the point to the first point
        Dim oLineVector12 As New clsVector2D(oAdjustedPoint2.X - oAdjustedPoint1.X, _
        oAdjustedPoint2.Y - oAdjustedPoint1.Y, False)
        Dim oPointVector1 As New clsVector2D(oPoint.X - oAdjustedPoint1.X, oPoint.Y - oAdjustedPoint1.Y, False)
        'Get the norm of both vectors
        Dim nNorm12 As Double = oLineVector12.Length()
        Dim nNormPoint1 As Double = oPointVector1.Length()
        'Get the dot product and divide it by both norms to get the
        'cosine of the angle between both vectors
        Dim nCos1 As Double
        ' A negative cosine means the point lies behind the trimmed start, so the distance to that
        ' end is used.
        nCos1 = clsMatrixTools.ScalarProduct(oLineVector12, oPointVector1) / (nNorm12 * nNormPoint1)
        If nCos1 < 0 Then
            'Distance to point 1 is less
            nValue = GetDistance(oAdjustedPoint1, oPoint)
            nCloserEnd = clsMember.MemberEnds.Start
        Else
            'Get the distance to the input point
            Dim nNorm1P As Double = nCos1 * nNormPoint1
            'Check if the orthogonal line "touches" the line
            If nNorm1P > nNorm12 Then
                'It does not, therefore distance is simply the the distance
                'to the second point
                nValue = GetDistance(oAdjustedPoint2, oPoint)
            Else
                'The height vector touches the main line. Get height value
                nValue = Math.Sqrt(nNormPoint1 * nNormPoint1 - nNorm1P * nNorm1P)
            End If
            'Define closer end
            If nNorm1P > nNorm12 / 2.0 Then
                ' Projections beyond half the trimmed length report Finish; otherwise Start.
                nCloserEnd = clsMember.MemberEnds.Finish
            Else
                nCloserEnd = clsMember.MemberEnds.Start
            End If
        End If

        Return nValue
    End Function

    ''' <summary>
    ''' Draws a single shaft ending at the point, with optional black text 15 px right of and below
    ''' the tail; no arrow head is drawn.
    ''' </summary>
    Private Sub DrawMomentVector(ByVal g As Drawing.Graphics, ByVal nLenght As Double, _
    ByVal oColor As Drawing.Color, ByVal nLineThickness As Integer, _
    ByVal oPoint As Drawing.Point, ByVal oForceDirection As clsVector3D, _
    ByVal oPerpendicularVector As clsVector3D, ByVal oText As String)
        Dim oVector As New System.Drawing.Point(oForceDirection.i * nLenght, _
               oForceDirection.k * nLenght)
        Dim ptForceOrigin As New System.Drawing.Point(oPoint.X - oVector.X, _
        oPoint.Y + oVector.Y)

        Dim ptForceEnd As System.Drawing.Point = oPoint
        'Get half point
        Dim ptLabel As New System.Drawing.Point(oPoint.X - oVector.X + 15, oPoint.Y + oVector.Y + 15)
        Dim ptHalfPoint As New System.Drawing.Point(oPoint.X - oVector.X * 0.5, _
        oPoint.Y + oVector.Y)
        g.DrawLine(New Drawing.Pen(oColor, nLineThickness), ptForceOrigin.X, ptForceOrigin.Y, _
        ptForceEnd.X, ptForceEnd.Y)
        'Draw text if it is requested
        If oText <> "" Then
            Dim oStringFormat As New Drawing.StringFormat
            oStringFormat.LineAlignment = Drawing.StringAlignment.Center
            oStringFormat.Alignment = Drawing.StringAlignment.Center

            Dim oFont As New Drawing.Font("Sans", 8)
            Dim oSolidBrushColor As System.Drawing.Color = Drawing.Color.Black

            g.DrawString(oText, oFont, New Drawing.SolidBrush(oSolidBrushColor), ptLabel.X, ptLabel.Y, _
            oStringFormat)
        End If
    End Sub

    ''' <summary>
    ''' Draws a shaft whose tip ends at the point, adds an arrow head, and optionally places a label
    ''' beyond the tail. It returns the tail and tip screen points for hit-testing.
    ''' </summary>
    Private Function DrawForceVector(ByVal g As Drawing.Graphics, ByVal nLenght As Double, _
    ByVal oColor As Drawing.Color, ByVal nLineThickness As Integer, ByVal bIsMomentVector As Boolean, _
    ByVal oPoint As Drawing.Point, _
    ByVal oForceDirection As clsVector3D, ByVal oPerpendicularVector As clsVector3D, _
    ByVal oText As String) As List(Of Drawing.Point)
        '''''''''''''''''''''''Member Force Section''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        'Draw member force
        Dim bIsSameDirectionOfTheVector As Boolean = True
        ' A negative length reverses the direction and puts the tail at the point, so the arrow
        ' points away from it.
        If nLenght < 0.0 Then
            'change direction of vector
            oForceDirection = oForceDirection.OppositeDirectionVector()
            bIsSameDirectionOfTheVector = Not bIsSameDirectionOfTheVector

        End If
        'Define minimum lenght as 25 units
        If nLenght < 25 Then
            ' Shafts shorter than 25 px, including every zero-length request, are drawn 25 px
            ' long.
            nLenght = 25
        End If
        ' Screen vector from the direction's i and k components, with k pointing up.
        Dim oVector As New System.Drawing.Point(oForceDirection.i * nLenght, _
               oForceDirection.k * nLenght)
        Dim ptForceOrigin As System.Drawing.Point
        Dim ptForceEnd As System.Drawing.Point
        If bIsSameDirectionOfTheVector Then
            ptForceOrigin = New System.Drawing.Point(oPoint.X - oVector.X, _
        oPoint.Y + oVector.Y)
            ptForceEnd = oPoint
        Else
            ptForceOrigin = oPoint
            ptForceEnd = New System.Drawing.Point(oPoint.X + oVector.X, _
        oPoint.Y - oVector.Y)
        End If

        g.DrawLine(New Drawing.Pen(oColor, nLineThickness), ptForceOrigin.X, ptForceOrigin.Y, _
        ptForceEnd.X, ptForceEnd.Y)
        'Draw arrow head
        DrawArrowHead(g, ptForceEnd, oForceDirection, oColor, nLineThickness, oPerpendicularVector, bIsMomentVector)
        'Draw text if it is requested
        If oText <> "" Then
            'Calculate a vector to determine text position
            'Get vector norm
            Dim nNorm As Double = Math.Sqrt(oVector.X ^ 2 + oVector.Y ^ 2)
            ' The label goes 33 px along and 11 px across the shaft's unit vector beyond the tail;
            ' a zero-length vector falls back to straight down.
            Dim nUnitVectorX As Double
            Dim nUnitVectorY As Double
            If nNorm = 0 Then
                nUnitVectorX = 0.0
                nUnitVectorY = 1.0
            Else
                nUnitVectorX = oVector.X / nNorm
                nUnitVectorY = oVector.Y / nNorm
            End If
            Dim ptText As Drawing.Point
            If bIsSameDirectionOfTheVector Then
                ptText = New Drawing.Point(oPoint.X - oVector.X - CInt(nUnitVectorX * 33), _
            oPoint.Y + oVector.Y + CInt(nUnitVectorY * 11))
            Else
                ptText = New Drawing.Point(oPoint.X + oVector.X + CInt(nUnitVectorX * 33), _
            oPoint.Y + oVector.Y + CInt(nUnitVectorY * 11))
            End If
            Dim oStringFormat As New Drawing.StringFormat
            oStringFormat.LineAlignment = Drawing.StringAlignment.Center
            oStringFormat.Alignment = Drawing.StringAlignment.Center

            Dim oFont As New Drawing.Font("Sans", FontSize)
            Dim oSolidBrushColor As System.Drawing.Color = Drawing.Color.Black

            g.DrawString(oText, oFont, New Drawing.SolidBrush(oSolidBrushColor), ptText.X, ptText.Y, _
            oStringFormat)

        End If
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        Return New List(Of Drawing.Point) From {ptForceOrigin, ptForceEnd}
    End Function

    ''' <summary>
    ''' Fills a triangle with its tip at the point, its base nForceHeadLength back along the
    ''' direction and its width along the perpendicular. Moments get a second triangle one head
    ''' length further back.
    ''' </summary>
    Private Sub DrawArrowHead(ByVal g As Drawing.Graphics, ByVal oPoint As Drawing.Point, _
    ByVal oArrowDirection As clsVector3D, ByVal oColor As Drawing.Color, ByVal nLineThickness As Integer, _
    ByVal oPerpendicular As clsVector3D, ByVal bIsMoment As Boolean)
        ' Vertices use the i and k components, with screen y inverted so that k points up.
        Dim oOppVector As clsVector3D = oArrowDirection.OppositeDirectionVector()
        Dim ptVertex1 As Drawing.Point = New Drawing.Point(oPoint.X + oOppVector.i * nForceHeadLength + _
        oPerpendicular.i * nForceHeadWidth / 2, _
        oPoint.Y - oOppVector.k * nForceHeadLength - oPerpendicular.k * nForceHeadWidth / 2)
        Dim ptVertex2 As Drawing.Point = New Drawing.Point(oPoint.X + oOppVector.i * nForceHeadLength - _
        oPerpendicular.i * nForceHeadWidth / 2, _
        oPoint.Y - oOppVector.k * nForceHeadLength + oPerpendicular.k * nForceHeadWidth / 2)
        Dim aPoints(2) As Drawing.Point
        aPoints(0) = oPoint
        aPoints(1) = ptVertex2
        aPoints(2) = ptVertex1
        g.FillPolygon(New Drawing.SolidBrush(oColor), aPoints)

        'Check if force is moment
        If bIsMoment = True Then
            'move the initial point
            oPoint = New Drawing.Point(oPoint.X + oOppVector.i * nForceHeadLength, _
            oPoint.Y - oOppVector.k * nForceHeadLength)
            ' The second head is built exactly like the first, starting one head length further
            ' back.
            ptVertex1 = New Drawing.Point(oPoint.X + oOppVector.i * nForceHeadLength + _
            oPerpendicular.i * nForceHeadWidth / 2, _
            oPoint.Y - oOppVector.k * nForceHeadLength - oPerpendicular.k * nForceHeadWidth / 2)
            ptVertex2 = New Drawing.Point(oPoint.X + oOppVector.i * nForceHeadLength - _
            oPerpendicular.i * nForceHeadWidth / 2, _
            oPoint.Y - oOppVector.k * nForceHeadLength + oPerpendicular.k * nForceHeadWidth / 2)
            aPoints(0) = oPoint
            aPoints(1) = ptVertex2
            aPoints(2) = ptVertex1
            g.FillPolygon(New Drawing.SolidBrush(oColor), aPoints)
        End If
    End Sub

    ''' <summary>
    ''' Shifts a point across a line at the given angle by nOffset pixels. At 0 degrees the
    ''' perpendicular is (0, 1), so an offset of -20 moves the point 20 px down and +20 moves it 20
    ''' px up.
    ''' </summary>
    Private Function GetRotatedLocation(ByVal nRotationAngle As Double, _
ByVal nOffset As Double, _
ByVal oOriginalPoint As Drawing.Point) As Drawing.Point
        Dim nRadians As Double = (nRotationAngle) * Math.PI / 180
        Dim vecX As New clsVector2D(Math.Cos(nRadians), Math.Sin(nRadians), True)
        Dim vecY As New clsVector2D(-vecX.j, vecX.i, True)
        Return New Drawing.Point( _
        CType(oOriginalPoint.X - vecY.i * nOffset, Integer), _
        CType(oOriginalPoint.Y - vecY.j * nOffset, Integer))
    End Function

    ''' <summary>
    ''' Returns the screen angle of the line in degrees, folded into -90 to 90 by reversing leftward
    ''' lines. From (0,0) to (-10,10) the line is reversed to (10,-10), giving -45; vertical lines
    ''' give 90.
    ''' </summary>
    Private Function GetRotationAngle(ByVal oStartPoint As Drawing.Point, _
    ByVal oEndPoint As Drawing.Point) As Double

        Dim nXdif As Double = oEndPoint.X - oStartPoint.X
        Dim nYdif As Double = oEndPoint.Y - oStartPoint.Y
        Dim vecCurrentMember As New clsVector2D(nXdif, nYdif, True)
        ' Only the sign of the dot product is used, to detect lines that point left.
        If clsMatrixTools.ScalarProduct(New clsVector2D(1, 0, False), vecCurrentMember) < 0 Then
            nXdif = -nXdif
            nYdif = -nYdif
        End If
        Dim nRotationAngle As Double = 0.0
        If nXdif = 0 Then
            nRotationAngle = Math.PI / 2
        Else
            nRotationAngle = Math.Atan(nYdif / nXdif)
        End If
        Return nRotationAngle * 180 / Math.PI
    End Function


    ''' <summary>
    ''' Draws one 15 px cell centred at the position plus the offsets, 12 px lower than requested. A
    ''' true status gives a translucent light cell with black text, false an opaque orange cell with
    ''' white text, and the border is red and thicker when the support is selected.
    ''' </summary>
    Private Sub DrawBackgroundText(ByVal g As Drawing.Graphics, _
    ByVal szText As String, ByVal oPosition As Drawing.Point, _
    ByVal nXoffsetl As Integer, ByVal nYoffsetl As Integer, ByVal bStatus As Boolean, _
    ByVal bIsSelected As Boolean, ByVal nCellSize As Integer)
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        'Draw and label the restrained degrees of freedom

        nYoffsetl += 12
        Dim oBackgroundColor As System.Drawing.Color
        Dim oLabelColor As System.Drawing.Color
        If bStatus Then
            oBackgroundColor = Drawing.Color.FromArgb(100, 240, 240, 240)
            oLabelColor = Drawing.Color.Black
        Else
            oBackgroundColor = Drawing.Color.FromArgb(255, 244, 140, 40)
            oLabelColor = Drawing.Color.FromArgb(255, 255, 255, 255)
        End If


        Dim oSolidBrush As New Drawing.SolidBrush(oBackgroundColor)
        Dim oRect As New Drawing.Rectangle(CType(oPosition.X + nXoffsetl - nCellSize / 2, Integer), _
        CType(oPosition.Y + nYoffsetl - nCellSize / 2, Integer), nCellSize, nCellSize)
        g.FillRectangle(oSolidBrush, oRect)
        Dim oSelectPen As Drawing.Pen
        If bIsSelected Then
            oSelectPen = New Drawing.Pen(Drawing.Color.Red, 2.0)
        Else
            oSelectPen = New Drawing.Pen(Drawing.Color.Black, 1.0)
        End If
        g.DrawRectangle(oSelectPen, oRect)
        Dim oStringFormat As New Drawing.StringFormat
        oStringFormat.LineAlignment = Drawing.StringAlignment.Center
        oStringFormat.Alignment = Drawing.StringAlignment.Center

        Dim oFont As New Drawing.Font("Sans", 9)

        g.DrawString(szText, oFont, New Drawing.SolidBrush(oLabelColor), _
        oPosition.X + nXoffsetl, oPosition.Y + nYoffsetl, oStringFormat)
    End Sub

    ''' <summary>
    ''' Rotation is applied before translation, so the text turns about its own anchor and is then
    ''' moved to (x, y).
    ''' </summary>
    Private Sub DrawText(ByVal g As Drawing.Graphics, ByVal szText As String, ByVal szFontName As String, _
        ByVal nFontSize As Integer, ByVal x As Integer, ByVal y As Integer, ByVal oColor As Drawing.Color, _
        ByVal nRotationAngle As Double, ByVal oStringFormat As Drawing.StringFormat)
        'Rotate text
        g.RotateTransform(nRotationAngle, System.Drawing.Drawing2D.MatrixOrder.Append)
        g.TranslateTransform(x, y, System.Drawing.Drawing2D.MatrixOrder.Append)
        Dim oFont As Drawing.Font = _
        New Drawing.Font(szFontName, nFontSize, Drawing.FontStyle.Regular)
        Dim oBrush As Drawing.SolidBrush = New Drawing.SolidBrush(oColor)

        g.DrawString(szText, oFont, oBrush, 0, 0, oStringFormat)
        ' Clears the whole transform, including any set before this call; later drawing uses the
        ' identity transform.
        g.ResetTransform()
    End Sub

    ''' <summary>
    ''' Appends one grid point per grid crossing that fits the visible area on the work plane,
    ''' starting after slot nPol, and returns the new last slot. It adds nothing when more than 60
    ''' cells would fit in either direction.
    ''' </summary>
    Private Function CreateSnapGrid(ByVal g As Drawing.Graphics, ByRef aDispObjects() As clsGDIDrawObject, ByVal nPol As Integer, ByVal aRotMat(,) As Double) As Integer
        'Create a grid based on current selected working plane
        'slightly different from the floor or 2d drawing snap grid,
        'this one will build grid based on the current workplane
        'It will create a grid x * z equal to grid spacing going from 
        'the negative near to positive near point
        Dim nCanvasWidth As Double = Int(pic.Width / nXScaleFactor / _oWorkPlane.GridSpacing)
        Dim nCanvasHeight As Double = Int(pic.Height / nZScaleFactor / _oWorkPlane.GridSpacing)
        'The maximum number of points is restricted
        Dim nStartPointx As Single
        Dim nStartPointy As Single
        ' With a width of 800 px at scale 10 and spacing 1, 80 cells would fit, so no grid is
        ' drawn until the user zooms in.
        If nCanvasWidth > 60 Or nCanvasHeight > 60 Then
            Return nPol   'Exit procedure
        End If
        'the maximum cartesian point will be grid spacing * number of viewable units given 
        'the current scale factor and width
        'first, get grid center point
        'This requires getting the real coordinates for the point in the middle of the screen
        Select Case _oWorkPlane.BasePlane
            ' Converts the pixel offsets into whole grid cells from the screen edge. The YZ case
            ' also shifts by the pivot's x and y coordinates.
            Case clsWorkPlane.BasePlanes.XZ
                nStartPointx = Int(CSng(nXoffset / nXScaleFactor / _oWorkPlane.GridSpacing))
                nStartPointy = Int(CSng(nZoffset / nZScaleFactor / _oWorkPlane.GridSpacing))
            Case clsWorkPlane.BasePlanes.YZ
                nStartPointx = Int(CSng((nXoffset - _oRotationPivotPoint.y * nXScaleFactor + _oRotationPivotPoint.x * nXScaleFactor) / nXScaleFactor / _oWorkPlane.GridSpacing))
                nStartPointy = Int(CSng(nZoffset / nZScaleFactor / _oWorkPlane.GridSpacing))
            Case clsWorkPlane.BasePlanes.XY
                nStartPointx = Int(CSng(nXoffset / nXScaleFactor / _oWorkPlane.GridSpacing))
                nStartPointy = Int(CSng(nZoffset / nZScaleFactor / _oWorkPlane.GridSpacing))
        End Select
        ' Negates the cell count so that the grid starts left of and below the model origin:
        ' offset 250 at scale 70 and spacing 1 gives 3 cells, so x starts at -3.
        nStartPointx = CType((-nStartPointx * _oWorkPlane.GridSpacing), Single)
        nStartPointy = CType((-nStartPointy * _oWorkPlane.GridSpacing), Single)
        Dim dElevation As Double = _oWorkPlane.Elevation
        For x As Double = nStartPointx To nStartPointx + nCanvasWidth * _oWorkPlane.GridSpacing Step _oWorkPlane.GridSpacing
            For y As Double = nStartPointy To nStartPointy + nCanvasHeight * _oWorkPlane.GridSpacing Step _oWorkPlane.GridSpacing
                'Create point based on grid plane
                Dim oGridPoint As clsPoint3D = Nothing
                ' Rounds coordinates to thousandths, removing drift from the floating-point steps:
                ' 0.30000000000000004 becomes 300 and then 0.3.
                Dim dX As Integer = CType((x * 1000), Integer)
                Dim dY As Integer = CType((y * 1000), Integer)
                Select Case _oWorkPlane.BasePlane
                    Case clsWorkPlane.BasePlanes.XZ
                        oGridPoint = New clsPoint3D(dX / 1000.0, dElevation, dY / 1000.0)
                    Case clsWorkPlane.BasePlanes.YZ
                        oGridPoint = New clsPoint3D(dElevation, dX / 1000.0, dY / 1000.0)
                    Case clsWorkPlane.BasePlanes.XY
                        oGridPoint = New clsPoint3D(dX / 1000.0, dY / 1000.0, dElevation)
                End Select
                oGridPoint.SetRotatedPoint(aRotMat, _oRotationPivotPoint)
                'Add to display stack
                'Add gridpoint
                Dim roGridPoint As New clsGridPoint
                roGridPoint.Color = Drawing.Color.FromArgb(255, 110, 110, 110)
                roGridPoint.Points.Add(oGridPoint)
                roGridPoint.Radius = 1.0
                roGridPoint.Filled = True
                roGridPoint.PointShape = clsGridPoint.PointShapes.Circle
                nPol += 1
                ' Grows the display array when the grid outgrows the reserved slots, doubling the
                ' count plus room for every model object.
                If nPol + aObjects.Length > aDispObjects.GetUpperBound(0) Then
                    ReDim Preserve aDispObjects(2 * nPol + aObjects.Length)
                End If
                aDispObjects(nPol) = roGridPoint
            Next
        Next

        Return nPol
    End Function

    ''' <summary>
    ''' Draws three axis lines from the origin using rows 0 and 2 of each matrix column, labelled 8
    ''' px past each tip. Labels are upper case when bShowLabels is set, as for the global triad,
    ''' and lower case for member triads.
    ''' </summary>
    Private Sub DrawAxisSystem(ByVal g As Drawing.Graphics, _
        ByVal aTrans(,) As Double, ByVal oAxisOrigo As Drawing.Point, _
    ByVal nAxisLength As Double, ByVal bShowLabels As Boolean)

        'The columns of the transformation matrix represent the three vectors
        'i, j and k of the displayed coordinate system

        'Get annotation vector
        Dim nAnnoVectorLength As Double = nAxisLength + 8.0
        Dim oStringFormat As New Drawing.StringFormat
        oStringFormat.LineAlignment = Drawing.StringAlignment.Center
        oStringFormat.Alignment = Drawing.StringAlignment.Center

        Dim oFont As New Drawing.Font("Sans", FontSize)

        'Set initial location points
        'Draw vector
        Dim oLine As Drawing.Point
        ' Column 0 is the image of the X axis; row 2 gives screen up, which is subtracted from y
        ' below.
        oLine = New Drawing.Point( _
        CType(aTrans(0, 0) * nAxisLength, Integer), _
        CType(aTrans(2, 0) * nAxisLength, Integer))

        g.DrawLine(New Drawing.Pen(Drawing.Color.Red), _
        oAxisOrigo.X, oAxisOrigo.Y, _
        oAxisOrigo.X + oLine.X, oAxisOrigo.Y - oLine.Y)

        'Draw annotations
        Dim oAnnotationVector As Drawing.Point = New Drawing.Point( _
        CType(aTrans(0, 0) * nAnnoVectorLength, Integer), _
        CType(aTrans(2, 0) * nAnnoVectorLength, Integer))
        If bShowLabels Then
            g.DrawString("X", oFont, New Drawing.SolidBrush(Drawing.Color.Red), _
                                    oAxisOrigo.X + oAnnotationVector.X, _
                                    oAxisOrigo.Y - oAnnotationVector.Y, oStringFormat)
        Else
            g.DrawString("x", oFont, New Drawing.SolidBrush(Drawing.Color.Red), _
                                    oAxisOrigo.X + oAnnotationVector.X, _
                                    oAxisOrigo.Y - oAnnotationVector.Y, oStringFormat)
        End If
        oLine = New Drawing.Point( _
        CType(aTrans(0, 1) * nAxisLength, Integer), _
        CType(aTrans(2, 1) * nAxisLength, Integer))


        g.DrawLine(New Drawing.Pen(Drawing.Color.Green), _
        oAxisOrigo.X, oAxisOrigo.Y, _
        oAxisOrigo.X + oLine.X, oAxisOrigo.Y - oLine.Y)

        'Draw annotations
        oAnnotationVector = New Drawing.Point( _
        CType(aTrans(0, 1) * nAnnoVectorLength, Integer), _
        CType(aTrans(2, 1) * nAnnoVectorLength, Integer))
        If bShowLabels Then
            g.DrawString("Y", oFont, New Drawing.SolidBrush(Drawing.Color.Green), _
                                    oAxisOrigo.X + oAnnotationVector.X, _
                                   oAxisOrigo.Y - oAnnotationVector.Y, oStringFormat)
        Else
            g.DrawString("y", oFont, New Drawing.SolidBrush(Drawing.Color.Green), _
                                    oAxisOrigo.X + oAnnotationVector.X, _
                                   oAxisOrigo.Y - oAnnotationVector.Y, oStringFormat)
        End If
        oLine = New Drawing.Point(
        CType(aTrans(0, 2) * nAxisLength, Integer),
        CType(aTrans(2, 2) * nAxisLength, Integer))
        g.DrawLine(New Drawing.Pen(Drawing.Color.Blue),
        oAxisOrigo.X, oAxisOrigo.Y,
        oAxisOrigo.X + oLine.X, oAxisOrigo.Y - oLine.Y)

        'Draw annotations
        oAnnotationVector = New Drawing.Point(
        CType(aTrans(0, 2) * nAnnoVectorLength, Integer),
        CType(aTrans(2, 2) * nAnnoVectorLength, Integer))
        If bShowLabels Then
            g.DrawString("Z", oFont, New Drawing.SolidBrush(Drawing.Color.Blue),
                                    oAxisOrigo.X + oAnnotationVector.X,
                                    oAxisOrigo.Y - oAnnotationVector.Y, oStringFormat)
        Else
            g.DrawString("z", oFont, New Drawing.SolidBrush(Drawing.Color.Blue),
                                    oAxisOrigo.X + oAnnotationVector.X,
                                    oAxisOrigo.Y - oAnnotationVector.Y, oStringFormat)
        End If
    End Sub


    ''' <summary>
    ''' Plain Euclidean distance between two screen points.
    ''' </summary>
    Private Function GetDistance(ByVal oPoint1 As System.Drawing.Point, _
    ByVal oPoint2 As System.Drawing.Point) As Double
        Dim nXdif As Double = oPoint2.X - oPoint1.X
        Dim nYdif As Double = oPoint2.Y - oPoint1.Y

        If nXdif = 0 And nYdif = 0 Then
            Return 0.0
        End If

        Return Math.Sqrt(nXdif * nXdif + nYdif * nYdif)
    End Function

    ''' <summary>
    ''' Scales each colour channel by one minus the dot product of the light vector and the normal,
    ''' clips to 0 to 255, and applies nOpacity as alpha. For red 200, a projection of 0.25 gives
    ''' 150 and -0.5 gives 300, clipped to 255.
    ''' </summary>
    Public Function GetLightColor(ByVal oColor As Drawing.Color, _
    ByVal oLightVector As clsVector3D, ByVal oNormalVector As clsVector3D, _
    ByVal nOpacity As Integer) As Drawing.Color
        Dim nProjection As Double = oLightVector.i * oNormalVector.i + _
        oLightVector.j * oNormalVector.j + oLightVector.k * oNormalVector.k
        Dim nRed As Integer = CType(oColor.R - nProjection * oColor.R, Integer)
        Dim nGreen As Integer = CType(oColor.G - nProjection * oColor.G, Integer)
        Dim nBlue As Integer = CType(oColor.B - nProjection * oColor.B, Integer)

        'Check bounds - clipping
        If nRed > 255 Then
            nRed = 255
        End If
        If nGreen > 255 Then
            nGreen = 255
        End If
        If nBlue > 255 Then
            nBlue = 255
        End If

        If nRed < 0 Then
            nRed = 0
        End If
        If nGreen < 0 Then
            nGreen = 0
        End If
        If nBlue < 0 Then
            nBlue = 0
        End If
        Return System.Drawing.Color.FromArgb(nOpacity, nRed, nGreen, nBlue)
    End Function

    ''' <summary>
    ''' Returns an integer from low to high inclusive, since the upper bound of Next is exclusive: 1
    ''' and 6 call Next(1, 7). A Static local in an instance method keeps one generator per
    ''' instance.
    ''' </summary>
    Public Function RandomNumber(ByVal low As Integer, ByVal high As Integer) As Integer
        'Generates values from low to high
        'Make sure you initialize the Random class only once, otherwise
        'you may get all numbers the same
        Static generator As New Random
        Return generator.Next(low, high + 1)
    End Function

#End Region 'Methods


#Region "Event handlers"
    ''' <summary>
    ''' Builds a small model with an XZ work plane at elevation 0 with spacing 1 and one bar from -1
    ''' to 1 on X, then shows it transparently.
    ''' </summary>
    Private Sub AddItems()
        Model = New clsModel(New clsVector3D(0.0, 0.0, -1, False), _
                     New clsVector3D(1.0, 0.0, 0.0, False), _
                     New clsVector3D(1.0, 2.0, -1.0, True))

        'Add a workplane
        Dim oPlane As New clsWorkPlane
        _oWorkPlane = oPlane
        oPlane.BasePlane = clsWorkPlane.BasePlanes.XZ
        oPlane.Elevation = 0.0
        oPlane.GridSpacing = 1.0
        'Add a bar
        Dim oLine As New clsBar
        oLine.StartPoint = New clsPoint3D(-1.0, 0.0, 0.0)
        oLine.EndPoint = New clsPoint3D(1.0, 0.0, 0.0)
        oLine.RotationAngle = 0.0
        oLine.DrawXaxisLine = True
        Model.Elements.Add(oLine)
        'Refresh draw objects
        RefreshItems()
        ' The state is set through the field, so the property's rebuild does not run a second time
        ' after the RefreshItems call just above.
        _eViewerState = ViewerStates.Started
        _eShademode = eShademodes.Transparent

        'Refresh the Canvas
        pic.Refresh()
    End Sub

    Private Sub pic_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles pic.Resize

    End Sub

    Private Sub ComboBox1_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        pic.Focus()
    End Sub

    ''' <summary>
    ''' Loads the preset start rotation into the saved rotation slot.
    ''' </summary>
    Private Sub View3D_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles MyBase.Load
        Set3DstartRotation()
    End Sub

    Private Sub View3D_PaddingChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.PaddingChanged

    End Sub


    ''' <summary>
    ''' Starts serving the first pending request and switches to its snap mode. With no pending
    ''' requests nothing changes.
    ''' </summary>
    Public Sub BeginSnap()
        If _colSnapRequests.Count() > 0 Then
            Dim roRequest As clsSnapRequest = _colSnapRequests(0)
            _eSnapMode = roRequest.SnapMode
            _bIsSelectionModeActive = True
        End If
    End Sub

    Private Sub CoordinatesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' Leaves selection mode before notifying the caller, then repaints without the snap markers.
    ''' </summary>
    Private Sub CancelToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        _bIsSelectionModeActive = False
        CancelFunction()
        pic.Refresh()
    End Sub

    Private Sub ToolStripMenuItem_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem_Cancel.Click
        _bIsSelectionModeActive = False
        CancelFunction()
        pic.Refresh()
    End Sub

    ''' <summary>
    ''' Puts the pivot at the centre of the bounding box of every unrotated vertex: x from -2 to 6
    ''' gives 2. With no vertices, the opposite sentinels average to 0 on each axis.
    ''' </summary>
    Public Sub CenterRotationPivot()
        'Calculate average coordinates
        Dim nMinX As Double = 10000000000
        Dim nMaxX As Double = -10000000000
        Dim nMinY As Double = 10000000000
        Dim nMaxY As Double = -10000000000
        Dim nMinZ As Double = 10000000000
        Dim nMaxZ As Double = -10000000000
        Dim nIndex As Integer
        ' Empty slots are skipped.
        For nIndex = 0 To Me.aObjects.GetUpperBound(0)
            If Me.aObjects(nIndex) Is Nothing Then Continue For
            For Each oVertex As clsPoint3D In Me.aObjects(nIndex).Points
                If oVertex.x < nMinX Then nMinX = oVertex.x
                If oVertex.y < nMinY Then nMinY = oVertex.y
                If oVertex.z < nMinZ Then nMinZ = oVertex.z
                If oVertex.x > nMaxX Then nMaxX = oVertex.x
                If oVertex.y > nMaxY Then nMaxY = oVertex.y
                If oVertex.z > nMaxZ Then nMaxZ = oVertex.z
            Next
        Next
        Me._oRotationPivotPoint = New clsPoint3D((nMaxX + nMinX) / 2.0, (nMaxY + nMinY) / 2.0, (nMaxZ + nMinZ) / 2.0)
    End Sub

    ''' <summary>
    ''' Restores the default offsets, scales and identity rotation. The spins and the work plane are
    ''' left as they are.
    ''' </summary>
    Public Sub ZoomHome()
        nXoffset = 250.0
        nZoffset = 200.0
        nXScaleFactor = 70.0
        nZScaleFactor = 70.0
        aRotMat = clsMatrixTools.Identity(2)
        ' redraw 
        pic.Refresh()

    End Sub


    ''' <summary>
    ''' Fits nodes and polygons into the canvas. It computes their projected bounding box, adds a
    ''' margin of 3, 5 or 8 units depending on how many pixels one unit would get, and picks the
    ''' smaller of the width and height fits as the common scale. It then sets offsets that place
    ''' the box against one edge and centre it along the other.
    ''' </summary>
    Public Sub ZoomContents()

        'First, Calculate average spacial points for each shape
        Dim nObject As Integer
        Dim nObject2 As Integer
        Dim nUpper As Integer = -1
        If _oWorkPlane IsNot Nothing Then

            aAbsoluteMatrix = _oWorkPlane.GetPlaneTransformationMatrix()
        Else
            Dim aCurMatrix(,) As Double = GetRotationMatrix(spinX, spinY)
            aAbsoluteMatrix = MatrixMultiply(aCurMatrix, aRotMat)
        End If
        'Calculate the average position vector for each object
        For nObject = LBound(aObjects) To UBound(aObjects)
            If Not aObjects(nObject) Is Nothing Then
                aObjects(nObject).SetRotatedPoints(aAbsoluteMatrix, _
                RotationPivotPoint)
            End If
        Next nObject

        For nObject = LBound(aObjects) To UBound(aObjects)
            Dim oBaseObject As clsGDIDrawObject = aObjects(nObject)
            If Not oBaseObject Is Nothing Then
                'Zoom only around nodes
                If TypeOf oBaseObject Is clsDrawNode OrElse TypeOf oBaseObject Is clsPolygon Then
                    nUpper += 1
                    aDispObjects(nUpper) = oBaseObject
                End If
            End If
        Next nObject

        ' Calculate boundries

        Dim nMinX As Double = 10000
        Dim nMaxX As Double = -10000
        Dim nMinY As Double = 10000
        Dim nMaxY As Double = -10000

        For nObject2 = 0 To nUpper

            Dim oBaseObject As clsGDIDrawObject = aDispObjects(nObject2)

            If TypeOf oBaseObject Is clsDrawNode Then
                Dim oDispNode As clsDrawNode = CType(oBaseObject, clsDrawNode)
                If oDispNode.Points(0).rotx < nMinX Then nMinX = oDispNode.Points(0).rotx
                If oDispNode.Points(0).rotx > nMaxX Then nMaxX = oDispNode.Points(0).rotx
                If oDispNode.Points(0).rotz < nMinY Then nMinY = oDispNode.Points(0).rotz
                If oDispNode.Points(0).rotz > nMaxY Then nMaxY = oDispNode.Points(0).rotz
            End If
            If TypeOf oBaseObject Is clsPolygon Then
                Dim oDispPoly As clsPolygon = CType(oBaseObject, clsPolygon)
                For Each oPoint As clsPoint3D In oDispPoly.Points
                    If oPoint.rotx < nMinX Then nMinX = oPoint.rotx
                    If oPoint.rotx > nMaxX Then nMaxX = oPoint.rotx
                    If oPoint.rotz < nMinY Then nMinY = oPoint.rotz
                    If oPoint.rotz > nMaxY Then nMaxY = oPoint.rotz
                Next

            End If
        Next
        'Assume the canvas cannot be smaller than 3x3 units
        Dim nZoomWidth As Double = 3
        Dim nZoomHeight As Double = 3
        Dim nZoomDiffX As Double = nMaxX - nMinX
        Dim nZoomDiffY As Double = nMaxY - nMinY
        ' Fewer than 70 px per unit in either direction widens the margin to 5, and fewer than 25
        ' widens it to 8. A single point gives a zero extent, and dividing by it yields infinity
        ' in Double arithmetic, which leaves the margin at 3.
        If pic.Width / nZoomDiffX < 70 Then

            nZoomWidth = 5
            nZoomHeight = 5
        Else
            If pic.Height / nZoomDiffY < 70 Then
                nZoomHeight = 5
                nZoomWidth = 5
            End If
        End If
        If pic.Width / nZoomDiffX < 25 Then
            nZoomWidth = 8
            nZoomHeight = 8
        Else
            If pic.Height / nZoomDiffY < 25 Then
                nZoomHeight = 8
                nZoomWidth = 8
            End If

        End If
        nZoomDiffX = nZoomDiffX + nZoomWidth
        nZoomDiffY = nZoomDiffY + nZoomHeight
        ' For an 800 by 600 canvas and an extent of 10 by 4, the margin is 3, so 800 / 13 = 61.5
        ' is used for both scales.
        If (pic.Width / nZoomDiffX) <= (pic.Height / nZoomDiffY) Then
            nXScaleFactor = pic.Width / nZoomDiffX
            nZScaleFactor = nXScaleFactor
        Else
            nXScaleFactor = pic.Height / nZoomDiffY
            nZScaleFactor = nXScaleFactor
        End If
        ' Half the margin goes before the minimum, but 2.5 units are used below 50 px per unit and
        ' 4 units below 20.
        Dim nOffsetX As Double = nZoomWidth / 2
        Dim nOffsetY As Double = nZoomHeight / 2
        If nXScaleFactor < 50 Then
            nOffsetX = 2.5
        End If
        If nZScaleFactor < 50 Then
            nOffsetY = 2.5
        End If
        If nXScaleFactor < nForceHeadLength Then
            nOffsetX = 4
        End If
        If nZScaleFactor < nForceHeadLength Then
            nOffsetY = 4
        End If
        ' In that example nXoffset becomes 1.5 * 61.5 = 92.3 and nZoffset centres the model's
        ' vertical extent: (600 / 61.5 / 2 - 2) * 61.5 = 177.
        If (pic.Width / nZoomDiffX) <= (pic.Height / nZoomDiffY) Then
            nXoffset = (-1 * nMinX + nOffsetX) * nXScaleFactor
            nZoffset = (pic.Height / nZScaleFactor / 2 - (nMinY + (nMaxY - nMinY) / 2)) * nZScaleFactor
        Else
            nZoffset = (-1 * nMinY + nOffsetY) * nZScaleFactor
            nXoffset = (pic.Width / nXScaleFactor / 2 - (nMinX + (nMaxX - nMinX) / 2)) * nXScaleFactor
        End If
        pic.Refresh()
    End Sub

    ''' <summary>
    ''' Writes pic.Image as PNG, whatever extension the file name has.
    ''' </summary>
    Public Sub SaveImagetoFile(ByVal szFileName As String)
        pic.Image.Save(szFileName, System.Drawing.Imaging.ImageFormat.Png)
    End Sub

    ''' <summary>
    ''' Returns the drawing surface's width and height in pixels, in that order.
    ''' </summary>
    Public Function GetPictureSize() As Integer()
        Return New Integer() {pic.Width, pic.Height}
    End Function

    ''' <summary>
    ''' Leaves selection mode, asks the host to delete, then repaints.
    ''' </summary>
    Private Sub DeleteToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles DeleteToolStripMenuItem.Click
        _bIsSelectionModeActive = False
        DeleteFunction()
        pic.Refresh()
    End Sub

    ''' <summary>
    ''' The Delete key calls the host's delete callback whatever the selection state.
    ''' </summary>
    Private Sub pic_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles pic.KeyDown
        If e.KeyCode = Keys.Delete Then
            DeleteFunction()
            pic.Refresh()
        End If
    End Sub

    ''' <summary>
    ''' True when the selection dictionary has entries or a single selection is set.
    ''' </summary>
    Private Function SomeObjectIsSelected() As Boolean
        If (Not Me.SelectedObjects Is Nothing And Me.SelectedObjects.Count > 0) _
   OrElse Not Me.SelectedObject Is Nothing Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Same as the other delete item, but without a repaint.
    ''' </summary>
    Private Sub DeleteToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteToolStripMenuItem1.Click
        _bIsSelectionModeActive = False
        DeleteFunction()
    End Sub

    Private Sub ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ZoomContents()
    End Sub

    Private Sub ToolStripButton_Scales_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' Single selection set by the host. Load drawing highlights loads whose name matches it when
    ''' its type is clsNodalLoad.
    ''' </summary>
    Dim _oSelectedObject As clsObjectSelection = Nothing

    Public Property SelectedObject() As clsObjectSelection
        Get
            Return _oSelectedObject
        End Get
        Set(ByVal value As clsObjectSelection)
            _oSelectedObject = value
        End Set
    End Property

    ''' <summary>
    ''' Multi-selection keyed by Id. Polygons look up their model element's Id, while member lines,
    ''' nodes, supports and loads look up the draw object's own Id.
    ''' </summary>
    Dim _oSelectedObjects As New Dictionary(Of Long, clsObjectSelection)

    Public Property SelectedObjects() As Dictionary(Of Long, clsObjectSelection)
        Get
            Return _oSelectedObjects
        End Get
        Set(ByVal value As Dictionary(Of Long, clsObjectSelection))
            _oSelectedObjects = value
        End Set
    End Property

    ''' <summary>
    ''' Also controls support names, not only member names.
    ''' </summary>
    Public ShowMemberNames As Boolean = True
    Public ShowNodeNames As Boolean = True


    Private Sub pic_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pic.Click

    End Sub

#End Region


End Class
