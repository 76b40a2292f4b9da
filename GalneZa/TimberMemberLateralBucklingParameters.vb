''' <summary>
''' A user control for editing the lateral-torsional buckling settings of a
''' JalmeTra.clsUITimberMember: an upper and a lower buckling factor picked by radio buttons,
''' optional manual buckling lengths, and a load level. Control events write straight into the held
''' UI object, then call UpdateModel. UpdateModel refreshes UIControl and reruns the analysis on
''' DesignControl, but only while AllowModelUpdate is True. UpdateControl copies the object's values
''' back into the controls with AllowModelUpdate off and turns it on at the end. So UIControl and
''' DesignControl must be assigned before any edit made after UpdateControl has run.
''' </summary>
Public Class TimberMemberLateralBucklingParameters

    Sub New(ByVal oUIObject As JalmeTra.clsUITimberMember)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        _oUIObject = oUIObject
        ' UIControl is still Nothing during construction, so this call returns at once; captions
        ' appear only after UIControl is assigned and UpdateLanguage is called again.
        UpdateLanguage()
    End Sub
    ''' <summary>
    ''' Default constructor required for designer support.
    ''' </summary>
    ''' <remarks></remarks>
    Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    ''' <summary>
    '''the UIObject on which this control works
    ''' </summary>
    ''' <remarks></remarks>
    Private _oUIObject As JalmeTra.clsUITimberMember

    Public Property UIObject() As JalmeTra.clsUITimberMember
        Get
            Return _oUIObject
        End Get
        Set(ByVal Value As JalmeTra.clsUITimberMember)
            _oUIObject = Value
        End Set
    End Property
    Private _oUIControl As StaticsUI
    Public Property UIControl() As StaticsUI
        Get
            Return _oUIControl
        End Get
        Set(ByVal Value As StaticsUI)
            _oUIControl = Value
        End Set
    End Property
    ''' <summary>
    ''' Gate for write-back and reanalysis; False by default so events raised during designer setup
    ''' or while UpdateControl fills the controls neither change manual settings nor trigger
    ''' analysis.
    ''' </summary>
    Private _bAllowModelUpdate As Boolean = False
    Public Property AllowModelUpdate() As Boolean
        Get
            Return _bAllowModelUpdate
        End Get
        Set(ByVal Value As Boolean)
            _bAllowModelUpdate = Value
        End Set
    End Property

    Private _oDesignControl As TimberMemberDesignControl
    Public Property DesignControl() As TimberMemberDesignControl
        Get
            Return _oDesignControl
        End Get
        Set(ByVal Value As TimberMemberDesignControl)
            _oDesignControl = Value
        End Set
    End Property

    ''' <summary>
    ''' on a change in any input parameter the model is updated and displayed
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub UpdateModel()
        ' When the gate is open, both UIControl and DesignControl are dereferenced, so both must
        ' be set by then.
        If _bAllowModelUpdate Then
            Me.UIControl.UpdateLightMode(_oUIObject)
            _oDesignControl.AnalyzeTimberMember(False)
        End If
    End Sub
    Public Sub UpdateLanguage()
        If Me.UIControl Is Nothing Then Return
        Me.BucklingYBox.Text = UIControl.oLanguage.GiveLine(421)
        Me.CheckBox_ManLTBUpper.Text = Me.UIControl.oLanguage.GiveLine(422)
        Me.CheckBox_ManLTBLower.Text = Me.UIControl.oLanguage.GiveLine(422)
        Me.GroupBox_LatTorBucklingLower.Text = Me.UIControl.oLanguage.GiveLine(423)
        Me.Label_LoadLevel.Text = Me.UIControl.oLanguage.GiveLine(424)
    End Sub
#Region "Buckling Length Y-Direction"

    ''' <summary>
    ''' The handler does not test Checked, so it runs both when this button becomes checked and when
    ''' it is unchecked by a sibling, and it stores its factor and calls UpdateModel each time.
    ''' </summary>
    Private Sub LTBU20_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LTBU20.CheckedChanged

        If Not _oUIObject Is Nothing Then
            ' The stored factor matches the button name, here 2 for LTBU20; UpdateControl compares
            ' against these exact values to restore the selection.
            _oUIObject.LTBucklingTypeUpper = 2

            Me.UpdateModel()
        End If
    End Sub

    Private Sub LTBU10_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LTBU10.CheckedChanged

        If Not _oUIObject Is Nothing Then
            _oUIObject.LTBucklingTypeUpper = 1

            Me.UpdateModel()
        End If
    End Sub

    Private Sub LTBU07_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LTBU07.CheckedChanged

        If Not _oUIObject Is Nothing Then
            _oUIObject.LTBucklingTypeUpper = 0.7

            Me.UpdateModel()
        End If
    End Sub

    Private Sub LTBU05_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LTBU05.CheckedChanged

        If Not _oUIObject Is Nothing Then
            _oUIObject.LTBucklingTypeUpper = 0.5

            Me.UpdateModel()
        End If
    End Sub
    ''' <summary>
    ''' The lower-edge handlers mirror the upper ones, writing LTBucklingTypeLower instead of
    ''' LTBucklingTypeUpper.
    ''' </summary>
    Private Sub LTBL20_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LTBL20.CheckedChanged

        If Not _oUIObject Is Nothing Then
            _oUIObject.LTBucklingTypeLower = 2

            Me.UpdateModel()
        End If
    End Sub

    Private Sub LTBL10_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LTBL10.CheckedChanged

        If Not _oUIObject Is Nothing Then
            _oUIObject.LTBucklingTypeLower = 1

            Me.UpdateModel()
        End If
    End Sub

    Private Sub LTBL07_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LTBL07.CheckedChanged

        If Not _oUIObject Is Nothing Then
            _oUIObject.LTBucklingTypeLower = 0.7

            Me.UpdateModel()
        End If
    End Sub

    Private Sub LTBL05_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LTBL05.CheckedChanged

        If Not _oUIObject Is Nothing Then
            _oUIObject.LTBucklingTypeLower = 0.5

            Me.UpdateModel()
        End If
    End Sub

    ''' <summary>
    ''' Unlike the manual-length boxes, this handler writes LoadLevel even while AllowModelUpdate is
    ''' False, so the fill in UpdateControl stores the value it has just shown; only the reanalysis
    ''' is gated.
    ''' </summary>
    Private Sub TextBoxLoadLevel_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxLoadLevel.TextChanged
        If Not _oUIObject Is Nothing Then
            _oUIObject.LoadLevel = ZenneVan.clsTextConversion.StringToDouble(Me.TextBoxLoadLevel.Text)
            Me.TextBoxLoadLevel.Text = Me.TextBoxLoadLevel.Text
            Me.UpdateModel()
        End If
    End Sub

    ''' <summary>
    ''' No Handles clause is attached, so this runs only if wired up elsewhere; it parses the manual
    ''' upper length, replaces any value of zero or below with 1 (for example "-3" becomes 1) and
    ''' writes the result back to the box.
    ''' </summary>
    Private Sub LTBUM_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

        If Not _oUIObject Is Nothing Then
            _oUIObject.LTBucklingLenghtUpper = ZenneVan.clsTextConversion.StringToDouble(Me.LTBUManual.Text)

            If _oUIObject.LTBucklingLenghtUpper <= 0 Then
                _oUIObject.LTBucklingLenghtUpper = 1
            End If
            Me.LTBUManual.Text = CStr(_oUIObject.LTBucklingLenghtUpper)

            Me.UpdateModel()
        End If

    End Sub

    ''' <summary>
    ''' Only while the gate is open, so the text set by UpdateControl is not written back; the
    ''' absolute value is stored, for example "-2.5" gives 2.5, while a parsed zero leaves the
    ''' previous length unchanged and skips reanalysis.
    ''' </summary>
    Private Sub LTBUManual_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LTBUManual.TextChanged
        If Not _oUIObject Is Nothing Then
            If Me.AllowModelUpdate Then
                If Math.Abs(ZenneVan.clsTextConversion.StringToDouble(Me.LTBUManual.Text)) > 0 Then
                    _oUIObject.LTBucklingLenghtUpper = Math.Abs(ZenneVan.clsTextConversion.StringToDouble(Me.LTBUManual.Text))
                    Me.UpdateModel()
                End If

            End If

        End If
    End Sub
#End Region
    ''' <summary>
    ''' Closes the gate first because setting Checked and Text below raises the handlers above; if
    ''' no UI object is held, the gate stays closed and later edits do not update the model.
    ''' </summary>
    Public Sub UpdateControl()
       
        'update radiobutton
        Me.AllowModelUpdate = False
        If Not _oUIObject Is Nothing Then
            ' Exact Double comparisons: a factor other than 2, 1, 0.7 or 0.5 selects no button and
            ' leaves the previous selection in place.
            If _oUIObject.LTBucklingTypeUpper = 2 Then
                LTBU20.Checked = True
            End If
            If _oUIObject.LTBucklingTypeUpper = 1 Then
                LTBU10.Checked = True
            End If
            If _oUIObject.LTBucklingTypeUpper = 0.7 Then
                LTBU07.Checked = True
            End If
            If _oUIObject.LTBucklingTypeUpper = 0.5 Then
                LTBU05.Checked = True
            End If
            If _oUIObject.LTBucklingTypeLower = 2 Then
                LTBL20.Checked = True
            End If
            If _oUIObject.LTBucklingTypeLower = 1 Then
                LTBL10.Checked = True
            End If
            If _oUIObject.LTBucklingTypeLower = 0.7 Then
                LTBL07.Checked = True
            End If
            If _oUIObject.LTBucklingTypeLower = 0.5 Then
                LTBL05.Checked = True
            End If
            ' Setting Checked raises the checkbox handler, which does nothing while the gate is
            ' closed, so the Enabled state is set here directly.
            If _oUIObject.UseManualLTBUpper = True Then
                Me.CheckBox_ManLTBUpper.Checked = True
                Me.LTBUManual.Enabled = True
            End If
            If _oUIObject.UseManualLTBUpper = False Then
                Me.CheckBox_ManLTBUpper.Checked = False
                Me.LTBUManual.Enabled = False
            End If
            If _oUIObject.UseManualLTBLower = True Then
                Me.CheckBox_ManLTBLower.Checked = True
                Me.LTBLManual.Enabled = True
            End If
            If _oUIObject.UseManualLTBLower = False Then
                Me.CheckBox_ManLTBLower.Checked = False
                Me.LTBLManual.Enabled = False
            End If
            Me.LTBUManual.Text = CStr(_oUIObject.LTBucklingLenghtUpper)
            Me.LTBLManual.Text = CStr(_oUIObject.LTBucklingLenghtLower)

            Me.TextBoxLoadLevel.Text = CStr(_oUIObject.LoadLevel)
            ' Reopened only after every control holds the object's values, so user edits from now
            ' on reach the model.
            Me.AllowModelUpdate = True
        End If


    End Sub

   

    ''' <summary>
    ''' Mirrors the upper manual box for LTBucklingLenghtLower: gated, absolute value stored, zero
    ''' ignored.
    ''' </summary>
    Private Sub LTBLManual_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LTBLManual.TextChanged
        If Not _oUIObject Is Nothing Then
            If Me.AllowModelUpdate Then
                If Math.Abs(ZenneVan.clsTextConversion.StringToDouble(Me.LTBLManual.Text)) > 0 Then

                    _oUIObject.LTBucklingLenghtLower = Math.Abs(ZenneVan.clsTextConversion.StringToDouble(Me.LTBLManual.Text))
                    Me.UpdateModel()
                End If

            End If

        End If

    End Sub

    ''' <summary>
    ''' Keeps the manual text box enabled exactly when manual upper length is selected, stores the
    ''' choice and then reanalyzes; ignored while UpdateControl is filling the form.
    ''' </summary>
    Private Sub CheckBox_ManLTBUpper_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox_ManLTBUpper.CheckedChanged
        If Not _oUIObject Is Nothing Then
            If Me.AllowModelUpdate Then
                If Me.CheckBox_ManLTBUpper.Checked Then
                    Me.LTBUManual.Enabled = True
                    _oUIObject.UseManualLTBUpper = True
                End If

                If Me.CheckBox_ManLTBUpper.Checked = False Then
                    Me.LTBUManual.Enabled = False
                    _oUIObject.UseManualLTBUpper = False
                End If

                Me.UpdateModel()
            End If

        End If
    End Sub

    ''' <summary>
    ''' Same logic as the upper checkbox, applied to the lower manual length and LTBLManual.
    ''' </summary>
    Private Sub CheckBox_ManLTBLower_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox_ManLTBLower.CheckedChanged
        If Not _oUIObject Is Nothing Then
            If Me.AllowModelUpdate Then
                If Me.CheckBox_ManLTBLower.Checked Then
                    Me.LTBLManual.Enabled = True
                    _oUIObject.UseManualLTBLower = True
                End If

                If Me.CheckBox_ManLTBLower.Checked = False Then
                    Me.LTBLManual.Enabled = False
                    _oUIObject.UseManualLTBLower = False
                End If

                Me.UpdateModel()
            End If

        End If
    End Sub
End Class
