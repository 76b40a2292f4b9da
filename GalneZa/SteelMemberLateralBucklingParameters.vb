Imports JalmeTra
Imports ZenneVan

Partial Public Class SteelMemberLateralBucklingParameters
    Inherits System.Windows.Forms.UserControl

    Public Sub New(ByVal oUIObject As clsUISteelMember)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        Me._oUIObject = oUIObject
        If Not (Me.UIControl Is Nothing) Then Me.UpdateLanguage()
    End Sub
    ''' <summary>
    ''' This constructor is for the designer. With no member object, every handler returns without
    ''' doing anything.
    ''' </summary>
    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' The buckling fields are reached by casting this to clsUIMember.
    ''' </summary>
    Private _oUIObject As JalmeTra.clsUISteelMember
    Public Property UIObject() As clsUISteelMember
        Get
            Return _oUIObject
        End Get
        Set(ByVal value As clsUISteelMember)
            _oUIObject = value
        End Set
    End Property

    Private _oUIControl As StaticsUI
    Public Property UIControl() As StaticsUI
        Get
            Return _oUIControl
        End Get
        Set(ByVal value As StaticsUI)
            _oUIControl = value
        End Set
    End Property

    'Prevents the model from updating while updating the UI
    Private _bAllowModelUpdate As Boolean = False
    ''' <summary>
    ''' This starts False, so edits reach the model only after UpdateControl has run with a member
    ''' object. It is also checked by the text and check box handlers themselves, not just by
    ''' UpdateModel.
    ''' </summary>
    Public Property AllowModelUpdate() As Boolean
        Get
            Return _bAllowModelUpdate
        End Get
        Set(ByVal value As Boolean)
            _bAllowModelUpdate = value
        End Set
    End Property

    Private _oDesignControl As SteelMemberDesignControl
    Public Property DesignControl() As SteelMemberDesignControl
        Get
            Return _oDesignControl
        End Get
        Set(ByVal value As SteelMemberDesignControl)
            _oDesignControl = value
        End Set
    End Property

    Private Sub Label5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub LTBU_2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

        If Not (Me._oUIObject Is Nothing) Then
            'Set the active objects data
            CType(Me._oUIObject, clsUIMember).LTBucklingTypeUpper = 1
            'Update the object in the model and redo the design
            Me.UpdateModel()
        End If

    End Sub
    ''' <summary>
    ''' Both UIControl and DesignControl must be set whenever updates are allowed. The object is
    ''' written back to the model before AnalyzeSteelMember runs, so the design check sees the new
    ''' values.
    ''' </summary>
    Private Sub UpdateModel()

        If Me._bAllowModelUpdate = True Then
            'Update the model
            Me.UIControl.UpdateLightMode(Me._oUIObject)
            Me._oDesignControl.AnalyzeSteelMember(False)
        End If

    End Sub

    ''' <summary>
    ''' UIControl must be set before this runs. Titles come from language entries 421 to 424, and
    ''' both manual check boxes share entry 422.
    ''' </summary>
    Public Sub UpdateLanguage()

        Me.BucklingYBox.Text = Me.UIControl.oLanguage.GiveLine(421)
        Me.CheckBox_ManLTBUpper.Text = Me.UIControl.oLanguage.GiveLine(422)
        Me.CheckBox_ManLTBLower.Text = Me.UIControl.oLanguage.GiveLine(422)
        Me.GroupBox_LatTorBucklingLower.Text = Me.UIControl.oLanguage.GiveLine(423)
        Me.Label_LoadLevel.Text = Me.UIControl.oLanguage.GiveLine(424)

    End Sub
    ''' <summary>
    ''' Checking one radio button also raises CheckedChanged on the button being unchecked. Each
    ''' handler writes its own factor without testing Checked.
    ''' </summary>
    Private Sub LTBU20_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LTBU20.CheckedChanged
        If Not (Me._oUIObject Is Nothing) Then
            'Set the active objects data
            CType(Me._oUIObject, clsUIMember).LTBucklingTypeUpper = 2
            'Update the object in the model and redo the design
            Me.UpdateModel()
        End If
    End Sub

    Private Sub LTBU10_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LTBU10.CheckedChanged

        If Not (Me._oUIObject Is Nothing) Then
            'Set the active objects data
            CType(Me._oUIObject, clsUIMember).LTBucklingTypeUpper = 1
            'Update the object in the model and redo the design
            Me.UpdateModel()
        End If

    End Sub

    Private Sub LTBU07_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LTBU07.CheckedChanged

        If Not (Me._oUIObject Is Nothing) Then
            'Set the active objects data
            CType(Me._oUIObject, clsUIMember).LTBucklingTypeUpper = 0.7
            'Update the object in the model and redo the design
            Me.UpdateModel()
        End If

    End Sub

    Private Sub LTBU05_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LTBU05.CheckedChanged

        If Not (Me._oUIObject Is Nothing) Then
            'Set the active objects data
            CType(Me._oUIObject, clsUIMember).LTBucklingTypeUpper = 0.5
            'Update the object in the model and redo the design
            Me.UpdateModel()
        End If

    End Sub

    ''' <summary>
    ''' Lower flange factors go to LTBucklingTypeLower with the same four values as the upper
    ''' flange.
    ''' </summary>
    Private Sub LTBL20_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LTBL20.CheckedChanged

        If Not (Me._oUIObject Is Nothing) Then
            'Set the active objects data
            CType(Me._oUIObject, clsUIMember).LTBucklingTypeLower = 2
            'Update the object in the model and redo the design
            Me.UpdateModel()
        End If

    End Sub
    Private Sub LTBL10_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LTBL10.CheckedChanged

        If Not (Me._oUIObject Is Nothing) Then
            'Set the active objects data
            CType(Me._oUIObject, clsUIMember).LTBucklingTypeLower = 1
            'Update the object in the model and redo the design
            Me.UpdateModel()
        End If

    End Sub

    Private Sub LTBL07_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LTBL07.CheckedChanged

        If Not (Me._oUIObject Is Nothing) Then
            'Set the active objects data
            CType(Me._oUIObject, clsUIMember).LTBucklingTypeLower = 0.7
            'Update the object in the model and redo the design
            Me.UpdateModel()
        End If

    End Sub

    Private Sub LTBL05_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LTBL05.CheckedChanged

        If Not (Me._oUIObject Is Nothing) Then
            'Set the active objects data
            CType(Me._oUIObject, clsUIMember).LTBucklingTypeLower = 0.5
            'Update the object in the model and redo the design
            Me.UpdateModel()
        End If

    End Sub

    Private Sub LTBUM_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

        If Not (Me._oUIObject Is Nothing) Then
            'Set the active objects data
            CType(Me._oUIObject, clsUIMember).LTBucklingLenghtUpper = clsTextConversion.StringToDouble(LTBUManual.Text)
            If CType(Me._oUIObject, clsUIMember).LTBucklingLenghtUpper <= 0.0R Then
                CType(Me._oUIObject, clsUIMember).LTBucklingLenghtUpper = 1.0R
            End If
            LTBUManual.Text = CType(Me._oUIObject, clsUIMember).LTBucklingLenghtUpper

            'Update the object in the model and redo the design
            Me.UpdateModel()
        End If

    End Sub

    ''' <summary>
    ''' A value of zero leaves the stored length unchanged and skips the redesign. A negative entry
    ''' is stored as its absolute value, so -2.5 is stored as 2.5.
    ''' </summary>
    Private Sub LTBUManual_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LTBUManual.TextChanged

        If Not (Me._oUIObject Is Nothing) Then
            If Me.AllowModelUpdate = True Then
                If Math.Abs(clsTextConversion.StringToDouble(LTBUManual.Text)) > 0 Then
                    'Set the active objects data
                    CType(Me._oUIObject, clsUIMember).LTBucklingLenghtUpper = Math.Abs(clsTextConversion.StringToDouble(LTBUManual.Text))

                    'Update the object in the model and redo the design
                    Me.UpdateModel()
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Refreshes every control from the member object. Model updates stay off while the buttons and
    ''' boxes are set, because each assignment raises the same CheckedChanged and TextChanged events
    ''' as a user edit. If UIObject is Nothing, updates stay off after this call.
    ''' </summary>
    Public Sub UpdateControl()

        'Set the option buttons to the status of the active object
        Me.AllowModelUpdate = False

        If Not (Me._oUIObject Is Nothing) Then
            ' These are exact comparisons. A stored type matching none of 2, 1, 0.7 or 0.5 leaves
            ' the previous radio selection in place.
            If CType(Me._oUIObject, clsUIMember).LTBucklingTypeUpper = 2 Then Me.LTBU20.Checked = True
            If CType(Me._oUIObject, clsUIMember).LTBucklingTypeUpper = 1 Then Me.LTBU10.Checked = True
            If CType(Me._oUIObject, clsUIMember).LTBucklingTypeUpper = 0.7 Then Me.LTBU07.Checked = True
            If CType(Me._oUIObject, clsUIMember).LTBucklingTypeUpper = 0.5 Then Me.LTBU05.Checked = True

            If CType(Me._oUIObject, clsUIMember).LTBucklingTypeLower = 2 Then Me.LTBL20.Checked = True
            If CType(Me._oUIObject, clsUIMember).LTBucklingTypeLower = 1 Then Me.LTBL10.Checked = True
            If CType(Me._oUIObject, clsUIMember).LTBucklingTypeLower = 0.7 Then Me.LTBL07.Checked = True
            If CType(Me._oUIObject, clsUIMember).LTBucklingTypeLower = 0.5 Then Me.LTBL05.Checked = True


            ' Each flag is tested against True and False separately. The check box and the Enabled
            ' state of its length box are always set together.
            If CType(Me._oUIObject, clsUIMember).UseManualLTBUpper = True Then
                CheckBox_ManLTBUpper.Checked = True
                LTBUManual.Enabled = True
            End If
            If CType(Me._oUIObject, clsUIMember).UseManualLTBUpper = False Then
                CheckBox_ManLTBUpper.Checked = False
                LTBUManual.Enabled = False
            End If

            If CType(Me._oUIObject, clsUIMember).UseManualLTBLower = True Then
                CheckBox_ManLTBLower.Checked = True
                LTBLManual.Enabled = True
            End If
            If CType(Me._oUIObject, clsUIMember).UseManualLTBLower = False Then
                CheckBox_ManLTBLower.Checked = False
                LTBLManual.Enabled = False
            End If

            Me.LTBUManual.Text = CType(Me._oUIObject, clsUIMember).LTBucklingLenghtUpper
            Me.LTBLManual.Text = CType(Me._oUIObject, clsUIMember).LTBucklingLenghtLower

            Me.TextBoxLoadLevel.Text = CType(Me._oUIObject, clsUIMember).LoadLevel
            ' This is turned back on only after the last text assignment. The load level handler
            ' runs on that assignment and stores the parsed value, but UpdateModel does nothing
            ' until this line.
            Me.AllowModelUpdate = True

        End If
    End Sub

    ''' <summary>
    ''' Unlike the length boxes, this does not check AllowModelUpdate. The object's load level is
    ''' overwritten on every text change, including changes made by UpdateControl.
    ''' </summary>
    Private Sub TextBoxLoadLevel_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxLoadLevel.TextChanged

        ' Set the active object's data
        If Not (Me._oUIObject Is Nothing) Then
            CType(Me._oUIObject, clsUIMember).LoadLevel = clsTextConversion.StringToDouble(Me.TextBoxLoadLevel.Text)
            Me.TextBoxLoadLevel.Text = Me.TextBoxLoadLevel.Text
            Me.UpdateModel()
        End If
    End Sub

    ''' <summary>
    ''' This applies the same rules as the upper flange box: zero is ignored and negatives are made
    ''' positive.
    ''' </summary>
    Private Sub LTBLManual_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LTBLManual.TextChanged
        If Not (Me._oUIObject Is Nothing) Then
            If Me.AllowModelUpdate = True Then
                If Math.Abs(clsTextConversion.StringToDouble(LTBLManual.Text)) > 0 Then
                    'Set the active objects data
                    CType(Me._oUIObject, clsUIMember).LTBucklingLenghtLower = Math.Abs(clsTextConversion.StringToDouble(LTBLManual.Text))

                    'Update the object in the model and redo the design
                    Me.UpdateModel()
                End If
            End If
        End If

    End Sub


    ''' <summary>
    ''' While UpdateControl is running, this leaves both the flag and the box state alone, because
    ''' UpdateControl sets them directly.
    ''' </summary>
    Private Sub CheckBox_ManLTBUpper_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox_ManLTBUpper.CheckedChanged
        If Not (Me._oUIObject Is Nothing) Then
            If Me.AllowModelUpdate = True Then
                If CheckBox_ManLTBUpper.Checked = True Then
                    LTBUManual.Enabled = True

                    If Math.Abs(clsTextConversion.StringToDouble(LTBUManual.Text)) > 0 Then CType(Me._oUIObject, clsUIMember).LTBucklingLenghtUpper = Math.Abs(clsTextConversion.StringToDouble(LTBUManual.Text))
                    CType(Me._oUIObject, clsUIMember).UseManualLTBUpper = True
                End If
                If CheckBox_ManLTBUpper.Checked = False Then
                    LTBUManual.Enabled = False
                    CType(Me._oUIObject, clsUIMember).UseManualLTBUpper = False

                End If

                'Update the object in the model and redo the design
                Me.UpdateModel()
            End If
        End If
    End Sub

    Private Sub CheckBox_ManLTBLower_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox_ManLTBLower.CheckedChanged
        If Not (Me._oUIObject Is Nothing) Then
            If Me.AllowModelUpdate = True Then

                If CheckBox_ManLTBLower.Checked = True Then
                    LTBLManual.Enabled = True

                    If Math.Abs(clsTextConversion.StringToDouble(LTBLManual.Text)) > 0 Then CType(Me._oUIObject, clsUIMember).LTBucklingLenghtLower = Math.Abs(clsTextConversion.StringToDouble(LTBLManual.Text))
                    CType(Me._oUIObject, clsUIMember).UseManualLTBLower = True

                End If
                If CheckBox_ManLTBLower.Checked = False Then
                    LTBLManual.Enabled = False
                    CType(Me._oUIObject, clsUIMember).UseManualLTBLower = False
                End If

                'Update the object in the model and redo the design
                Me.UpdateModel()
            End If
        End If
    End Sub
End Class
