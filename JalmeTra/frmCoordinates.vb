' A small dialog for typing an X, Y, Z coordinate, either as an absolute point or as an offset
' from PreviousPoint. Pressing Enter or the OK button parses the three text boxes, fills
' AbsolutePoint (and RelativePoint when the relative box is checked), marks the dialog as not
' cancelled and closes it. Escape closes it with Cancelled left true. The caller sets
' PreviousPoint before a relative entry is confirmed, then reads Cancelled and the points after
' the form closes.
Imports ZenneVan
Public Class frmCoordinates
#Region "Properties"
    ''' <summary>
    ''' Starts as True, so any close other than Enter or OK reports a cancel.
    ''' </summary>
    Dim _bCancelled As Boolean = True
    Property Cancelled As Boolean
        Set(value As Boolean)
            _bCancelled = value
        End Set
        Get
            Return _bCancelled
        End Get
    End Property
    Dim _oAbsolutePoint As clsPoint3D = Nothing
    Property AbsolutePoint As clsPoint3D
        Set(value As clsPoint3D)
            _oAbsolutePoint = value
        End Set
        Get
            Return _oAbsolutePoint
        End Get
    End Property
    Dim _oRelativePoint As clsPoint3D = Nothing
    Property RelativePoint As clsPoint3D
        Set(value As clsPoint3D)
            _oRelativePoint = value
        End Set
        Get
            Return _oRelativePoint
        End Get
    End Property
    ''' <summary>
    ''' Base point for relative entry; it must be set when the relative box is checked, because
    ''' confirming reads its x, y and z.
    ''' </summary>
    Dim _oPreviousPoint As clsPoint3D = Nothing
    Property PreviousPoint As clsPoint3D
        Set(value As clsPoint3D)
            _oPreviousPoint = value
        End Set
        Get
            Return _oPreviousPoint
        End Get
    End Property
#End Region '"Properties"
#Region "Form events"
    Private Sub frmSnapCoordinates_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' The typed character codes for Escape (27) and Enter (13) equal the Keys values, so the
        ' character can be compared with them directly.
        Dim lngKey As Integer = Convert.ToInt32(e.KeyChar)
        If lngKey = Keys.Escape Then
            _bCancelled = True
            Me.Close()
            Return
        End If
        If lngKey = Keys.Enter Then
            _bCancelled = False
            ' Same parsing as Button_OK_Click; the two copies must be changed together.
            If CheckBox_Relative.Checked = True Then

                _oRelativePoint = New clsPoint3D
                _oRelativePoint.x = clsTextConversion.StringToDouble(TextBox_x.Text)
                _oRelativePoint.y = clsTextConversion.StringToDouble(TextBox_y.Text)
                _oRelativePoint.z = clsTextConversion.StringToDouble(TextBox_z.Text)

                _oAbsolutePoint = New clsPoint3D
                ' The absolute point is the previous point plus the offset, e.g. previous (10, 5,
                ' 0) with entries 2, -1, 0 gives (12, 4, 0).
                _oAbsolutePoint.x = _oPreviousPoint.x + _oRelativePoint.x
                _oAbsolutePoint.y = _oPreviousPoint.y + _oRelativePoint.y
                _oAbsolutePoint.z = _oPreviousPoint.z + _oRelativePoint.z
            Else

                ' Cleared so the caller can tell an absolute entry by RelativePoint being Nothing.
                _oRelativePoint = Nothing
                _oAbsolutePoint = New clsPoint3D
                _oAbsolutePoint.x = clsTextConversion.StringToDouble(TextBox_x.Text)
                _oAbsolutePoint.y = clsTextConversion.StringToDouble(TextBox_y.Text)
                _oAbsolutePoint.z = clsTextConversion.StringToDouble(TextBox_z.Text)
            End If
            Me.Close()
        End If
    End Sub

    Private Sub frmSnapCoordinates_Load(sender As Object, e As System.EventArgs) Handles Me.Load
        ' Lets the form receive Enter and Escape even while a text box has focus.
        Me.KeyPreview = True
        Dim p As Point
        p = Windows.Forms.Cursor.Position
        ' Opens at the cursor, but near the right edge it moves 110 pixels left and near the
        ' bottom 120 pixels up. Only the primary screen's size is checked.
        If Control.MousePosition.X + 50 > Screen.PrimaryScreen.Bounds.Width Then
            p.X = p.X - 110
        End If
        If Control.MousePosition.Y + 120 > Screen.PrimaryScreen.Bounds.Height Then
            p.Y = p.Y - 120
        End If
        Me.Location = p
    End Sub
    Private Sub Button_OK_Click(sender As System.Object, e As System.EventArgs) Handles Button_OK.Click
        _bCancelled = False
        If CheckBox_Relative.Checked = True Then

            _oRelativePoint = New clsPoint3D
            _oRelativePoint.x = clsTextConversion.StringToDouble(TextBox_x.Text)
            _oRelativePoint.y = clsTextConversion.StringToDouble(TextBox_y.Text)
            _oRelativePoint.z = clsTextConversion.StringToDouble(TextBox_z.Text)

            _oAbsolutePoint = New clsPoint3D
            _oAbsolutePoint.x = _oPreviousPoint.x + _oRelativePoint.x
            _oAbsolutePoint.y = _oPreviousPoint.y + _oRelativePoint.y
            _oAbsolutePoint.z = _oPreviousPoint.z + _oRelativePoint.z
        Else

            _oRelativePoint = Nothing
            _oAbsolutePoint = New clsPoint3D
            _oAbsolutePoint.x = clsTextConversion.StringToDouble(TextBox_x.Text)
            _oAbsolutePoint.y = clsTextConversion.StringToDouble(TextBox_y.Text)
            _oAbsolutePoint.z = clsTextConversion.StringToDouble(TextBox_z.Text)
        End If
        Me.Close()
    End Sub

    Private Sub CheckBox_Relative_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles CheckBox_Relative.CheckedChanged
        ' Changes the labels only; the confirm handlers read the checkbox again when the entry is
        ' confirmed.
        If CheckBox_Relative.Checked = True Then
            LabelX.Text = "dX"
            LabelY.Text = "dY"
            LabelZ.Text = "dZ"
        Else
            LabelX.Text = "X"
            LabelY.Text = "Y"
            LabelZ.Text = "Z"
        End If
    End Sub

#End Region 'Events
End Class
