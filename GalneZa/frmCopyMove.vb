''' <summary>
''' Copy/move dialog of the statics module (Edit > Copy). It keeps the objects chosen in StaticsUI and
''' the values StaticsUI's transform operations read. Each button starts the picks in the 3D view
''' that its operation reads back from FinishedSnapRequests, or calls it at once when it needs none.
''' </summary>
Public Class frmCopyMove
    ''' <summary>
    ''' Every handler and UpdateLanguage dereference UIControl, so it must be assigned before the
    ''' form loads or any button is clicked.
    ''' </summary>
    Private _oUIControl As StaticsUI = Nothing
    ''' <summary>
    ''' The getter hands out this same list, so callers can fill or clear it in place. The setter
    ''' swaps the reference, so anyone holding the old list no longer sees this form's contents.
    ''' </summary>
    Private _oUIObjectsToCopyMove As New List(Of JalmeTra.clsUIObject)

    Public Property UIControl() As StaticsUI
        Get
            Return _oUIControl
        End Get
        Set(ByVal value As StaticsUI)
            _oUIControl = value
        End Set
    End Property

    Public Property UIObjectsToCopyMove() As List(Of JalmeTra.clsUIObject)
        Get
            Return _oUIObjectsToCopyMove
        End Get
        Set(ByVal value As List(Of JalmeTra.clsUIObject))
            _oUIObjectsToCopyMove = value
        End Set
    End Property

    ''' <summary>
    ''' A user close only hides the form, so StaticsUI keeps using this instance.
    ''' </summary>
    Private Sub frmCopyMove_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If (e.CloseReason = CloseReason.UserClosing) Then
            Me.Hide()
            e.Cancel = True
        End If
    End Sub

    Private Sub frmCopyMove_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        UpdateLanguage()
    End Sub

    Delegate Sub UpdateLanguageDelegate()
    Public Sub UpdateLanguage()
        ' Invoke blocks the calling thread until the UI thread has run UpdateLanguage, and only
        ' that UI-thread run sets the caption.
        If (Me.InvokeRequired = True) Then
            Dim dlg As New UpdateLanguageDelegate(AddressOf UpdateLanguage)
            Me.Invoke(dlg)
        Else
            Me.Text = UIControl.oLanguage.GiveLine(837)
        End If
    End Sub

    ''' <summary>
    ''' Queues nPoints point picks in the 3D view; the operation runs when the last one is picked.
    ''' </summary>
    Private Sub BeginPointSnaps(ByVal nPoints As Integer, ByVal oOperation As PririTix.View3D.SnapDelegate)
        ' Clearing first means the view holds exactly nPoints requests, so the operation never
        ' reads picks left over from an earlier command.
        UIControl.oGDIView.ResetSnapRequests()
        For i As Integer = 1 To nPoints
            Dim oRequest As New PririTix.clsSnapRequest
            ' The modes are combined as flags, so each pick may land on a grid point, node, end
            ' point, midpoint or typed coordinates.
            oRequest.SnapMode = PririTix.View3D.SnapModes.GridPoint Or PririTix.View3D.SnapModes.Node Or _
                                PririTix.View3D.SnapModes.EndPoint Or PririTix.View3D.SnapModes.MidPoint Or _
                                PririTix.View3D.SnapModes.Coordinates
            ' With nPoints = 2, the first request draws no rubber band and the second does, as
            ' does every later one.
            oRequest.ShowRubberBand = (i > 1)
            UIControl.oGDIView.SnapRequests.Add(oRequest)
        Next

        ' Both callbacks are assigned before BeginSnap, so they are in place when picking starts.
        ' A cancel goes to CancelCommand instead of the operation.
        UIControl.oGDIView.SnapFinishedFunction = oOperation
        UIControl.oGDIView.CancelFunction = AddressOf UIControl.CancelCommand
        UIControl.oGDIView.BeginSnap()

        ' The results stay unavailable while the picks are pending.
        UIControl.SetResultsAvailability(False)
        UIControl.BeginSnap()
    End Sub

    Private Sub Button_TranslateMethod1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_TranslateMethod1.Click
        BeginPointSnaps(2, AddressOf UIControl.TranslateObjectsMethod1)
    End Sub

    Private Sub Button_TranslateMethod2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_TranslateMethod2.Click
        BeginPointSnaps(2, AddressOf UIControl.TranslateObjectsMethod2)
    End Sub

    Private Sub Button_TranslateMethod3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_TranslateMethod3.Click
        ' This runs at once and leaves the view's snap requests and callbacks as they are.
        UIControl.TranslateObjectsMethod3()
    End Sub

    Private Sub Button_RotateMethod1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_RotateMethod1.Click
        BeginPointSnaps(2, AddressOf UIControl.RotateObjectsMethod1)
    End Sub

    Private Sub Button_RotateMethod2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_RotateMethod2.Click
        ' A single pick is enough for this rotation.
        BeginPointSnaps(1, AddressOf UIControl.RotateObjectsMethod2)
    End Sub

    Private Sub Button_RotateMethod3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_RotateMethod3.Click
        ' This rotation is the only operation here that needs four picks.
        BeginPointSnaps(4, AddressOf UIControl.RotateObjectsMethod3)
    End Sub

    Private Sub Button_ScaleMethod1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_ScaleMethod1.Click
        BeginPointSnaps(2, AddressOf UIControl.ScaleObjectsMethod1)
    End Sub

    Private Sub Button_ScaleMethod2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_ScaleMethod2.Click
        BeginPointSnaps(2, AddressOf UIControl.ScaleObjectsMethod2)
    End Sub

    Private Sub Button_SymmetryMethod1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_SymmetryMethod1.Click
        BeginPointSnaps(1, AddressOf UIControl.SymmetryObjectsMethod1)
    End Sub

    Private Sub Button_SymmetryMethod2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_SymmetryMethod2.Click
        ' The second symmetry method takes three picks, against one for the first.
        BeginPointSnaps(3, AddressOf UIControl.SymmetryObjectsMethod2)
    End Sub

    Private Sub Button_RotateProjectMethod1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_RotateProjectMethod1.Click
        BeginPointSnaps(2, AddressOf UIControl.RotateProjectObjectsMethod1)
    End Sub

    Private Sub Button_TrimMethod1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_TrimMethod1.Click
        ' Trim method 1 runs at once with no picks, unlike method 2 below, which waits for one.
        UIControl.TrimObjectsMethod1()
    End Sub

    Private Sub Button_TrimMethod2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_TrimMethod2.Click
        BeginPointSnaps(1, AddressOf UIControl.TrimObjectsMethod2)
    End Sub
End Class
