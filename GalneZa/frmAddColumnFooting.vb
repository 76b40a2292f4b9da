' Dialog that gathers the data for one column footing (name, concrete material, footing and pier
' sizes, pier offset and rotation) and then hands control to the 3D view to pick its placement
' point. Load fills in a default material and a generated name. OK validates the text boxes,
' copies the parsed values into the public properties, arms a single point snap whose finish
' callback is UIControl.AddColumnFootingWithSnaps, and starts snapping. UIControl must be assigned
' before the form loads, because Load, UpdateLanguage and validation all dereference it. User
' closing only hides the form, so one instance and its values are kept between uses.
Imports JalmeTra
Imports ZenneVan
Imports ZenneVan.clsTextConversion
Imports ColumnFooting
Imports PririTix

Public Class frmAddColumnFooting

    ''' <summary>
    ''' Created once with this form and reused for every material pick, so settings made on it in
    ''' Button_SelectMaterial_Click carry over between opens.
    ''' </summary>
    Private oFormMaterial As New frmMaterialDataBase

    Private _sFootingName As String = ""
    Private _dX As Double = 0.0
    Private _dY As Double = 0.0
    Private _dl As Double = 0.0
    Private _dlP As Double = 0.0
    Private _dwP As Double = 0.0
    Private _dw As Double = 0.0
    Private _dh As Double = 0.0
    Private _dt As Double = 0.0
    Private _dRotation As Double = 0.0

    ''' <summary>
    ''' Stays Nothing until Load assigns the default concrete material.
    ''' </summary>
    Private _oMaterial As clsMaterial

#Region "Accessor functions"
    Public Property FootingName() As String
        Set(ByVal Value As String)
            _sFootingName = Value
        End Set
        Get
            FootingName = _sFootingName
        End Get
    End Property


    Public Property X() As Double
        Set(ByVal Value As Double)
            _dX = Value
        End Set
        Get
            X = _dX
        End Get
    End Property
    Public Property Y() As Double
        Set(ByVal Value As Double)
            _dY = Value
        End Set
        Get
            Y = _dY
        End Get
    End Property
    Public Property l() As Double
        Set(ByVal Value As Double)
            _dl = Value
        End Set
        Get
            l = _dl
        End Get
    End Property
    Public Property lP() As Double
        Set(ByVal Value As Double)
            _dlP = Value
        End Set
        Get
            lP = _dlP
        End Get
    End Property
    Public Property wP() As Double
        Set(ByVal Value As Double)
            _dwP = Value
        End Set
        Get
            wP = _dwP
        End Get
    End Property
    Public Property w() As Double
        Set(ByVal Value As Double)
            _dw = Value
        End Set
        Get
            w = _dw
        End Get
    End Property
    Public Property h() As Double
        Set(ByVal Value As Double)
            _dh = Value
        End Set
        Get
            h = _dh
        End Get
    End Property
    Public Property t() As Double
        Set(ByVal Value As Double)
            _dt = Value
        End Set
        Get
            t = _dt
        End Get
    End Property
    Public Property Rotation() As Double
        Set(ByVal Value As Double)
            _dRotation = Value
        End Set
        Get
            Rotation = _dRotation
        End Get
    End Property
  
    Public Property Material() As clsMaterial
        Set(ByVal Value As clsMaterial)
            _oMaterial = Value
        End Set
        Get
            Material = _oMaterial
        End Get
    End Property

    Private _oUIControl As StaticsUI = Nothing
    Public Property UIControl() As StaticsUI
        Get
            UIControl = _oUIControl
        End Get
        Set(ByVal value As StaticsUI)
            _oUIControl = value
        End Set
    End Property

#End Region

    ''' <summary>
    ''' When Symmetric is checked the offset boxes are disabled, OK stores zero offsets and
    ''' validation skips the off-footing checks.
    ''' </summary>
    Private Sub CheckBox_Symmetric_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox_Symmetric.CheckedChanged
        If CheckBox_Symmetric.Checked = True Then
            TextBox_x.Enabled = False
            TextBox_y.Enabled = False
        Else
            TextBox_x.Enabled = True
            TextBox_y.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Returns True when an error was found, which is the opposite of a "passed" flag. Every
    ''' failing rule appends its language line plus a space, so several problems appear together in
    ''' one message box.
    ''' </summary>
    Private Function CheckFootingDimensions() As Boolean
        Dim bError As Boolean = False

        Dim sError As String = ""
        If StringToDouble(Me.TextBox_Thickness.Text) <= 0 Then
            sError = sError & UIControl.oLanguage.GiveLine(1201) & " "
            bError = True
        End If

        If StringToDouble(Me.TextBox_PierWidth.Text) <= 0 Or StringToDouble(Me.TextBox_PierLenght.Text) <= 0 Or StringToDouble(Me.TextBox_Height.Text) <= 0 Then
            sError = sError & UIControl.oLanguage.GiveLine(1202) & " "
            bError = True
        End If
        If StringToDouble(Me.TextBox_Lenght.Text) < StringToDouble(Me.TextBox_PierLenght.Text) Or StringToDouble(Me.TextBox_Width.Text) < StringToDouble(Me.TextBox_PierWidth.Text) Then
            sError = sError & UIControl.oLanguage.GiveLine(1203) & " "
            bError = True
        End If

        If StringToDouble(Me.TextBox_Lenght.Text) < StringToDouble(Me.TextBox_PierLenght.Text) Or StringToDouble(Me.TextBox_Width.Text) < StringToDouble(Me.TextBox_PierWidth.Text) Then
            sError = sError & UIControl.oLanguage.GiveLine(1203) & " "
            bError = True
        End If

        'check if pier is off footing.
        If CheckBox_Symmetric.Checked = False And Math.Abs(StringToDouble(Me.TextBox_x.Text)) + Math.Abs(StringToDouble(Me.TextBox_PierLenght.Text) / 2) > StringToDouble(Me.TextBox_Lenght.Text) / 2 Then
            sError = sError & UIControl.oLanguage.GiveLine(1204) & " "
            bError = True
        End If
        ' Same containment rule across the width, using the y offset and the pier width.
        If CheckBox_Symmetric.Checked = False And Math.Abs(StringToDouble(Me.TextBox_y.Text)) + Math.Abs(StringToDouble(Me.TextBox_PierWidth.Text) / 2) > StringToDouble(Me.TextBox_Width.Text) / 2 Then
            sError = sError & UIControl.oLanguage.GiveLine(1205) & " "
            bError = True
        End If

        If bError Then MessageBox.Show(sError)
        Return bError
    End Function

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' Stops before anything is stored, so invalid input leaves the properties and the view
        ' untouched.
        If CheckFootingDimensions() = True Then Return
        ' A name that UIControl reports through CheckFootingName is replaced by
        ' UIControl.GetNextName rather than rejected.
        If UIControl.CheckFootingName(Me.TextBox_Name.Text) = True And CheckFootingDimensions() = False Then
            Dim oCbf As New JalmeTra.clsUIColumnFooting
            Me.TextBox_Name.Text = UIControl.GetNextName(oCbf)
        End If

        FootingName = Me.TextBox_Name.Text

        If CheckBox_Symmetric.Checked = True Then
            X = 0
            Y = 0
        Else
            X = StringToDouble(Me.TextBox_x.Text)
            Y = StringToDouble(Me.TextBox_y.Text)
        End If
        l = StringToDouble(Me.TextBox_Lenght.Text)
        w = StringToDouble(Me.TextBox_Width.Text)
        t = StringToDouble(Me.TextBox_Thickness.Text)
        h = StringToDouble(Me.TextBox_Height.Text)
        Dim dRotation As Double = StringToDouble(Me.TextBox_Rotation.Text)
        ' Keeps rotation in the range 0 to under 360. Example: -90 becomes 270. Values of 360 or
        ' more, or -360 or less (for example 400 or 360), are reset to 0 rather than wrapped.
        If dRotation < 360 And dRotation > -360 Then
            If dRotation < 0 Then
                dRotation = 360 + dRotation
            End If
            Rotation = dRotation
            ' Writes the normalised value back, so the box shows the stored rotation the next time
            ' the hidden form is shown.
            Me.TextBox_Rotation.Text = dRotation
        Else
            Me.TextBox_Rotation.Text = 0
            Rotation = 0
        End If

        lP = StringToDouble(Me.TextBox_PierLenght.Text)
        wP = StringToDouble(Me.TextBox_PierWidth.Text)

        ' Clears earlier snap requests so that only this single point snap is active.
        UIControl.oGDIView.ResetSnapRequests()
        Dim pointSnap As New clsSnapRequest
        pointSnap.SnapMode = View3D.SnapModes.PointSnap
        UIControl.oGDIView.SnapRequests.Add(pointSnap)

        ' Both callbacks are assigned before BeginSnap, so they are in place whenever the snap
        ' finishes or is cancelled.
        UIControl.oGDIView.SnapFinishedFunction = AddressOf UIControl.AddColumnFootingWithSnaps
        UIControl.oGDIView.CancelFunction = AddressOf UIControl.CancelCommand
        UIControl.oGDIView.BeginSnap()

        ' Called with False just before the snap starts, while the footing is being placed.
        UIControl.SetResultsAvailability(False)
        UIControl.BeginSnap()
    End Sub


    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Close()
    End Sub
    Private Sub frmAddColumnFooting_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Only user-initiated closes are turned into a hide. Other close reasons, such as
        ' application shutdown, let the form close normally.
        If e.CloseReason = CloseReason.UserClosing Then
            Me.Hide()
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' Refreshes texts first, then shares the language object with the material dialog before it is
    ''' ever shown.
    ''' </summary>
    Private Sub frmColumnFooting_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        UpdateLanguage()
        Me.oFormMaterial.oLanguage = UIControl.oLanguage
        ' Every newly loaded form starts with this concrete material, replacing any earlier
        ' choice.
        Dim oMaterial As clsMaterial = New clsMaterial(clsMaterial.MaterialTypes.Concrete, "C25/30")
        Me.TextBox_Material.Text = oMaterial.Name
        Me.Material = oMaterial

        Dim oCbf As New JalmeTra.clsUIColumnFooting
        Me.TextBox_Name.Text = UIControl.GetNextName(oCbf)
    End Sub

    Public Delegate Sub UpdateLanguageDelegate()
    Public Sub UpdateLanguage()
        ' If called from another thread, re-invokes itself on the form's thread, because controls
        ' may only be changed there.
        If Me.InvokeRequired Then
            Dim uid As New UpdateLanguageDelegate(AddressOf UpdateLanguage)
            Me.Invoke(uid)
            Return
        End If
        Me.oFormMaterial.UpdateLanguage()
        Me.Text = UIControl.oLanguage.GiveLine(615)
        Me.GroupBoxFootingData.Text = UIControl.oLanguage.GiveLine(616)
        Me.Label_Name.Text = UIControl.oLanguage.GiveLine(617)
        Me.GroupBox_Material.Text = UIControl.oLanguage.GiveLine(618)
        Me.Label_Material.Text = UIControl.oLanguage.GiveLine(619)
        Me.Button_SelectMaterial.Text = UIControl.oLanguage.GiveLine(620)
        Me.GroupBoxFootingDimensions.Text = UIControl.oLanguage.GiveLine(621)
        Me.Label_Width.Text = UIControl.oLanguage.GiveLine(622)
        Me.Label_Length.Text = UIControl.oLanguage.GiveLine(623)
        Me.Label_Thickness.Text = UIControl.oLanguage.GiveLine(624)
        Me.Label_Rotation.Text = UIControl.oLanguage.GiveLine(625)
        Me.GroupBox_PierDimensions.Text = UIControl.oLanguage.GiveLine(626)
        ' The pier width and length labels reuse the same language lines as the footing width and
        ' length labels.
        Me.Label_PierWidth.Text = UIControl.oLanguage.GiveLine(622)
        Me.Label_PierLength.Text = UIControl.oLanguage.GiveLine(623)
        Me.Label_PierHeight.Text = UIControl.oLanguage.GiveLine(627)
        Me.CheckBox_Symmetric.Text = UIControl.oLanguage.GiveLine(628)
        Me.GroupBox_Location.Text = UIControl.oLanguage.GiveLine(629)
        Me.btnOK.Text = UIControl.oLanguage.GiveLine(631)
    End Sub

    ''' <summary>
    ''' Presets the dialog to concrete, clears the previous selection and passes in the current
    ''' material before showing it modally.
    ''' </summary>
    Private Sub Button_SelectMaterial_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_SelectMaterial.Click
        Me.oFormMaterial.MaterialType = clsMaterial.MaterialTypes.Concrete
        Me.oFormMaterial.SelectedMaterial = ""
        Me.oFormMaterial.CurrentMaterial = Me.Material
        Me.oFormMaterial.ShowDialog()

        Dim bMaterialTypeChanged As Boolean = False

        ' The form's material changes only if the dialog was not cancelled, returned a material
        ' and still has the concrete type. Otherwise the earlier material and text remain.
        If Me.oFormMaterial.Cancelled = False Then
            If Not Me.oFormMaterial.MaterialToModel Is Nothing Then
                If Me.oFormMaterial.MaterialType = JalmeTra.clsMaterial.MaterialTypes.Concrete Then
                    bMaterialTypeChanged = True
                End If
                If bMaterialTypeChanged = True Then
                    Me.TextBox_Material.Text = Me.oFormMaterial.MaterialToModel.Name
                    Me.Material = Me.oFormMaterial.MaterialToModel
                End If
            End If
        End If
    End Sub


End Class
