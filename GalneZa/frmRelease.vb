''' <summary>
''' A dialog for editing six on/off flags, UX, UY, UZ, RX, RY and RZ, kept as a semicolon-separated
''' string of 1s and 0s. The caller sets ReleaseString before showing the form, and Load copies it
''' into the checkboxes. OK rebuilds the string from the boxes and clears Cancelled. After the form
''' closes, the caller reads Cancelled and, if it is False, ReleaseString.
''' </summary>
Public Class frmRelease
    ''' <summary>
    ''' Starts True, so closing the window any way other than OK counts as cancelled.
    ''' </summary>
    Private _bCancelled As Boolean = True
    Private _szReleaseString As String = "0;0;0;0;0;0"

    Public Property Cancelled() As Boolean
        Get
            Return _bCancelled
        End Get
        Set(ByVal value As Boolean)
            _bCancelled = value
        End Set
    End Property

    Public Property ReleaseString() As String
        Get
            Return _szReleaseString
        End Get
        Set(ByVal value As String)
            _szReleaseString = value
        End Set
    End Property

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        _bCancelled = False

        Dim szTemp As String = ""

        Dim n1 As Integer = BooleanToInteger(CheckBox_UX.Checked)
        Dim n2 As Integer = BooleanToInteger(CheckBox_UY.Checked)
        Dim n3 As Integer = BooleanToInteger(CheckBox_UZ.Checked)
        Dim n4 As Integer = BooleanToInteger(CheckBox_RX.Checked)
        Dim n5 As Integer = BooleanToInteger(CheckBox_RY.Checked)
        Dim n6 As Integer = BooleanToInteger(CheckBox_RZ.Checked)

        ' Fields follow the fixed order UX;UY;UZ;RX;RY;RZ. For example, only UY and RZ checked
        ' gives "0;1;0;0;0;1", the same layout Load parses.
        szTemp = n1 & ";" & n2 & ";" & n3 & ";" & n4 & ";" & n5 & ";" & n6
        _szReleaseString = szTemp

        Me.Close()
    End Sub

    Private Function BooleanToInteger(ByVal bState As Boolean) As Integer
        If bState = True Then
            Return 1
        Else
            Return 0
        End If
    End Function

    ''' <summary>
    ''' Only exactly 1 maps to True, so a part such as 2 leaves its box unchecked.
    ''' </summary>
    Private Function IntegerToBoolean(ByVal nState As Integer) As Boolean
        If nState = 1 Then
            Return True
        Else
            Return False
        End If
    End Function

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        _bCancelled = True
        Me.Close()
    End Sub

    Private Sub frmRelease_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim arrStates(5) As Integer

        ' With no semicolon, nothing is parsed and all six boxes start unchecked. If there are
        ' fewer than six parts, the missing trailing flags stay 0.
        If _szReleaseString.Contains(";") Then
            Dim arrStrings() As String = _szReleaseString.Split(";"c)

            For i As Integer = 0 To 5
                arrStates(i) = 0
            Next

            For i As Integer = 0 To arrStrings.GetUpperBound(0)
                arrStates(i) = Convert.ToInt32(arrStrings(i))
            Next
        End If

        CheckBox_UX.Checked = IntegerToBoolean(arrStates(0))
        CheckBox_UY.Checked = IntegerToBoolean(arrStates(1))
        CheckBox_UZ.Checked = IntegerToBoolean(arrStates(2))
        CheckBox_RX.Checked = IntegerToBoolean(arrStates(3))
        CheckBox_RY.Checked = IntegerToBoolean(arrStates(4))
        CheckBox_RZ.Checked = IntegerToBoolean(arrStates(5))

    End Sub
End Class
