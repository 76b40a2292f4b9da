' Collects the members and settings of a truss joint on a form and hands them to UIControl to add.
' UpdateMemberSelectionList fills five combo boxes (chord, two diagonals, two verticals) from the
' model's member list. The selection handlers keep the picks to the layouts the add button
' accepts. The button turns the picks into the public fields, checks them, and only then calls
' UIControl.AddTrussJoint. AllowUpdate stops the handlers from reacting to changes made in code,
' and Busy is raised while any update runs.
Imports ZenneVan.clsTextConversion
Imports JalmeTra

Public Class frmAddTrussJoint
    Public UIControl As StaticsUI         'reference to the type gui this can be
    Private AllowUpdate As Boolean = True
    Public Busy As Boolean = False 'flag for when updates are being made to avoid chain reaction

    Public Delegate Sub MemberNamesDelegate()
    Public Delegate Sub UpdateLanguageDelegate()
    ''' <summary>
    ''' Busy is raised before the thread check, so the marshalled call through Invoke sets and
    ''' clears it again on the UI thread.
    ''' </summary>
    Public Sub UpdateLanguage()
        Busy = True
        If Me.InvokeRequired Then
            Dim args(-1) As Object
            Dim d As UpdateLanguageDelegate = New UpdateLanguageDelegate(AddressOf UpdateLanguage)
            Me.Invoke(d, args)
            Exit Sub
        End If

        GroupBoxProperties.Text = UIControl.oLanguage.GiveLine(741)   'properties
        RadioButtonGap.Text = UIControl.oLanguage.GiveLine(738)       'gap
        RadioButtonOverlap.Text = UIControl.oLanguage.GiveLine(739)   'overlap
        LabelWeld.Text = UIControl.oLanguage.GiveLine(740)            'weld
        LabelDiagonal1.Text = UIControl.oLanguage.GiveLine(742) & " 1"            'diagonal
        LabelDiagonal2.Text = UIControl.oLanguage.GiveLine(742) & " 2"            'diagonal 
        LabelVertical3.Text = UIControl.oLanguage.GiveLine(743) & " 3"            'vertical 3
        LabelVertical4.Text = UIControl.oLanguage.GiveLine(743) & " 4"            'vertical 4
        LabelChord.Text = UIControl.oLanguage.GiveLine(744) & " 0"            'chord
        Me.Text = UIControl.oLanguage.GiveLine(858)                   'Add truss node
        ButtonAddJoint.Text = UIControl.oLanguage.GiveLine(858)       'add truss node
        LabelName.Text = UIControl.oLanguage.GiveLine(493)            'name
        Busy = False
    End Sub
    ''' <summary>
    ''' Combo index i stands for MemberList(i - 1), because index 0 is the " - " entry meaning no
    ''' member. The old picks are restored by position, not by name, so if the list changes order a
    ''' box can end up on a different member.
    ''' </summary>
    Public Sub UpdateMemberSelectionList()
        Busy = True
        If ComboBoxchord.InvokeRequired Or ComboBoxDiagonal1.InvokeRequired Or ComboBoxDiagonal2.InvokeRequired Or ComboBoxVertical3.InvokeRequired Or ComboBoxVertical4.InvokeRequired Then

            Dim args(-1) As Object
            Dim d As MemberNamesDelegate = New MemberNamesDelegate(AddressOf UpdateMemberSelectionList)
            Me.Invoke(d, args)
            Exit Sub

        End If
        ' Setting DataSource and SelectedIndex below fires the SelectedIndexChanged handlers,
        ' which would otherwise clear or change the other boxes while the list is rebuilt.
        AllowUpdate = False
        Dim id1, id2, id3, id4, id5 As Integer
        id1 = ComboBoxchord.SelectedIndex
        id2 = ComboBoxDiagonal1.SelectedIndex
        id3 = ComboBoxDiagonal2.SelectedIndex
        id4 = ComboBoxVertical3.SelectedIndex
        id5 = ComboBoxVertical4.SelectedIndex

        ' The array holds Count + 1 entries. For example, 3 members give s(0) = " - " and s(1) to
        ' s(3) for the member names.
        Dim s(UIControl.DataModel.MemberList.Count) As String
        Dim c As Integer = 1
        s(0) = " - "
        For Each o As clsUIMember In UIControl.DataModel.MemberList
            s(c) = o.Name
            c += 1
        Next

        ' Each box gets its own BindingContext. Otherwise the five boxes bound to the same array
        ' would share one currency manager and always show the same selection.
        ComboBoxchord.BindingContext = New BindingContext
        ComboBoxDiagonal1.BindingContext = New BindingContext
        ComboBoxDiagonal2.BindingContext = New BindingContext
        ComboBoxVertical3.BindingContext = New BindingContext
        ComboBoxVertical4.BindingContext = New BindingContext
        ComboBoxchord.DataSource = s
        ComboBoxDiagonal1.DataSource = s
        ComboBoxDiagonal2.DataSource = s
        ComboBoxVertical3.DataSource = s
        ComboBoxVertical4.DataSource = s
        ' A chord the user picked is kept. When none was picked, or it is no longer in the list,
        ' and the model has at least one member, the chord is set to the first member.
        If s.Length > 1 And (id1 < 1 Or id1 >= s.Length) Then id1 = 1
        ' For 3 members, s has length 4. An old index of 5 is out of range and resets to 0. With
        ' an empty model, s has length 1 and every box falls to 0.
        If id1 > 0 And id1 < s.Length Then ComboBoxchord.SelectedIndex = id1 Else ComboBoxchord.SelectedIndex = 0
        If id2 > 0 And id2 < s.Length Then ComboBoxDiagonal1.SelectedIndex = id2 Else ComboBoxDiagonal1.SelectedIndex = 0
        If id3 > 0 And id3 < s.Length Then ComboBoxDiagonal2.SelectedIndex = id3 Else ComboBoxDiagonal2.SelectedIndex = 0
        If id4 > 0 And id4 < s.Length Then ComboBoxVertical3.SelectedIndex = id4 Else ComboBoxVertical3.SelectedIndex = 0
        If id5 > 0 And id5 < s.Length Then ComboBoxVertical4.SelectedIndex = id5 Else ComboBoxVertical4.SelectedIndex = 0
        AllowUpdate = True
        Busy = False
    End Sub

    ''' <summary>
    ''' Filled by ButtonAddJoint_Click just before UIControl.AddTrussJoint is called. Members not
    ''' used by the chosen layout are left as Nothing.
    ''' </summary>
    Public Chord As clsUISteelMember
    Public JointName As String
    Public Diagonal1 As clsUISteelMember = Nothing
    Public Diagonal2 As clsUISteelMember = Nothing
    Public Vertical3 As clsUISteelMember = Nothing
    Public Vertical4 As clsUISteelMember = Nothing
    Public Welda As Double
    ''' <summary>
    ''' Positive for a gap and negative for an overlap. The two radio buttons decide which sign is
    ''' stored.
    ''' </summary>
    Public Gap As Double

    Private Sub ButtonAddJoint_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonAddJoint.Click
        Busy = True
        Dim ok As Boolean = True
        ' Every member is cleared first so picks from an earlier click can't carry over.
        Chord = Nothing : Diagonal1 = Nothing : Diagonal2 = Nothing : Vertical3 = Nothing : Vertical4 = Nothing
        If RadioButtonGap.Checked Then
            Gap = StringToDouble(TextBoxGap.Text)
            ' A gap of zero or less becomes 1.
            If Gap <= 0 Then Gap = 1
        End If

        If RadioButtonOverlap.Checked Then
            ' The overlap is forced to be negative. An input of 50 gives -50, and an input of -5
            ' gives 5, which is flipped back to -5. An input of 0 stays 0.
            Gap = StringToDouble(TextBoxOverlap.Text) * -1
            If Gap >= 0 Then Gap = Gap * -1
        End If
        JointName = TextBoxName.Text
        Welda = StringToDouble(TextBoxWelda.Text)
        If Welda <= 0 Then Welda = 1
        'pick up combobox selections
        ' A picked member that is not steel can't be a joint member: the pick is refused like the
        ' other invalid layouts below.
        Try
        ' A blank chord marks the joint invalid, but the other boxes are still read.
        If ComboBoxchord.SelectedIndex = 0 Then ok = False Else Chord = UIControl.DataModel.MemberList(ComboBoxchord.SelectedIndex - 1)
        ' Three layouts are accepted. The first is vertical 3 with vertical 4 and no diagonals.
        ' The second is diagonal 1, with diagonal 2 and vertical 3 optional. The third is vertical
        ' 3 alone. Diagonal 2 without diagonal 1 reaches the vertical-only branch, where it is
        ' dropped, or the final Else, which rejects the joint.
        If ComboBoxVertical4.SelectedIndex > 0 Then
            'v3 must also have a value
            If ComboBoxVertical3.SelectedIndex = 0 Then
                ok = False
            Else
                Vertical3 = UIControl.DataModel.MemberList(ComboBoxVertical3.SelectedIndex - 1)
                Vertical4 = UIControl.DataModel.MemberList(ComboBoxVertical4.SelectedIndex - 1)
                Diagonal1 = Nothing : Diagonal2 = Nothing
            End If
        ElseIf ComboBoxDiagonal1.SelectedIndex > 0 Then
            'then modified 1 must also have a value
            Diagonal1 = UIControl.DataModel.MemberList(ComboBoxDiagonal1.SelectedIndex - 1)
            'modified 2 is optional
            If ComboBoxDiagonal2.SelectedIndex > 0 Then Diagonal2 = UIControl.DataModel.MemberList(ComboBoxDiagonal2.SelectedIndex - 1)
            'vertical 3 is optional
            If ComboBoxVertical3.SelectedIndex > 0 Then Vertical3 = UIControl.DataModel.MemberList(ComboBoxVertical3.SelectedIndex - 1)
        ElseIf ComboBoxVertical3.SelectedIndex > 0 Then
            'then v3 must also have a value
            Vertical3 = UIControl.DataModel.MemberList(ComboBoxVertical3.SelectedIndex - 1)
            'then v4 must  be blank
            Diagonal1 = Nothing : Diagonal2 = Nothing : Vertical4 = Nothing
        Else
            ok = False
        End If
        Catch ex As InvalidCastException
            ok = False
        End Try
        'modified and others cant be the same object
        If Chord IsNot Nothing And Diagonal1 IsNot Nothing Then If Object.ReferenceEquals(Chord, Diagonal1) Then ok = False
        If Chord IsNot Nothing And Diagonal2 IsNot Nothing Then If Object.ReferenceEquals(Chord, Diagonal2) Then ok = False
        If Chord IsNot Nothing And Vertical3 IsNot Nothing Then If Object.ReferenceEquals(Chord, Vertical3) Then ok = False
        If Chord IsNot Nothing And Vertical4 IsNot Nothing Then If Object.ReferenceEquals(Chord, Vertical4) Then ok = False
        If Diagonal1 IsNot Nothing And Diagonal2 IsNot Nothing Then If Object.ReferenceEquals(Diagonal1, Diagonal2) Then ok = False
        If Diagonal1 IsNot Nothing And Vertical3 IsNot Nothing Then If Object.ReferenceEquals(Diagonal1, Vertical3) Then ok = False
        If Diagonal1 IsNot Nothing And Vertical4 IsNot Nothing Then If Object.ReferenceEquals(Diagonal1, Vertical4) Then ok = False
        If Diagonal2 IsNot Nothing And Vertical3 IsNot Nothing Then If Object.ReferenceEquals(Diagonal2, Vertical3) Then ok = False
        If Diagonal2 IsNot Nothing And Vertical4 IsNot Nothing Then If Object.ReferenceEquals(Diagonal2, Vertical4) Then ok = False
        If Vertical3 IsNot Nothing And Vertical4 IsNot Nothing Then If Object.ReferenceEquals(Vertical3, Vertical4) Then ok = False

        ' On failure nothing is added and no message is shown. On success a fresh clsUITrussJoint
        ' is used only to get the next proposed name for the following joint.
        If ok = True Then
            UIControl.AddTrussJoint()
            Dim n As New clsUITrussJoint
            TextBoxName.Text = UIControl.GetNextName(n)
        End If
        Busy = False
    End Sub

    ''' <summary>
    ''' When the user closes the form it is only hidden, so the same instance and its entries are
    ''' kept for the next time. Other close reasons let the form close.
    ''' </summary>
    Private Sub frmAddTrussJoint_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If e.CloseReason = CloseReason.UserClosing Then
            Me.Hide()
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' Fills the lists first, then sets the defaults with AllowUpdate off so the handlers don't
    ''' rework them.
    ''' </summary>
    Private Sub frmAddTrussJoint_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        UpdateMemberSelectionList()

        AllowUpdate = False
        ComboBoxVertical4.SelectedIndex = 0 'prevents changes to member selection 3&4 list being made
        ' The numbers are converted implicitly to text: a gap of 30, an overlap of 50 and a weld
        ' of 4.
        TextBoxGap.Text = 30
        RadioButtonGap.Checked = True
        TextBoxOverlap.Text = 50
        TextBoxWelda.Text = 4
        ' In a single-line If, every statement after the colons belongs to the If. With at least
        ' one member, all four boxes select the first member.
        If ComboBoxchord.Items.Count > 1 Then ComboBoxchord.SelectedIndex = 1 : ComboBoxDiagonal1.SelectedIndex = 1 : ComboBoxDiagonal2.SelectedIndex = 1 : ComboBoxVertical3.SelectedIndex = 1
        Dim n As New clsUITrussJoint
        TextBoxName.Text = UIControl.GetNextName(n)
        AllowUpdate = True

    End Sub

    Private Sub ComboBoxchord_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxchord.SelectedIndexChanged
    End Sub

    ''' <summary>
    ''' Picking diagonal 1 clears vertical 4, matching the layout where vertical 4 is used only
    ''' without diagonals.
    ''' </summary>
    Private Sub ComboBoxDiagonal1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxDiagonal1.SelectedIndexChanged
        'ok you cant change v4 if modified 1+2 have values
        If AllowUpdate = True Then
            AllowUpdate = False
            ' AllowUpdate is already False here, so clearing vertical 4 doesn't trigger its
            ' handler to clear the diagonals.
            If ComboBoxDiagonal1.SelectedIndex > 0 Then ComboBoxVertical4.SelectedIndex = 0
            AllowUpdate = True
        End If

    End Sub

    Private Sub ComboBoxDiagonal2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxDiagonal2.SelectedIndexChanged
        'ok you cant change v4 if modified 1+2 have values
        If AllowUpdate = True Then
            AllowUpdate = False
            If ComboBoxDiagonal2.SelectedIndex > 0 Then ComboBoxVertical4.SelectedIndex = 0
            AllowUpdate = True
        End If
    End Sub

    ''' <summary>
    ''' Clearing vertical 3 clears vertical 4 too, because the add button rejects vertical 4 without
    ''' vertical 3.
    ''' </summary>
    Private Sub ComboBoxVertical3_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxVertical3.SelectedIndexChanged
        'if v3 is blank then v4 must be too
        If AllowUpdate = True Then
            AllowUpdate = False
            If ComboBoxVertical3.SelectedIndex = 0 Then If ComboBoxVertical4.SelectedIndex > 0 Then ComboBoxVertical4.SelectedIndex = 0
            AllowUpdate = True
        End If
    End Sub

    ''' <summary>
    ''' Picking vertical 4 moves the form into the verticals-only layout. It clears both diagonals
    ''' and, when vertical 3 is blank and members exist, fills it with the first member.
    ''' </summary>
    Private Sub ComboBoxVertical4_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxVertical4.SelectedIndexChanged
        'ok if v3 or v4 has a value then modified 1 &2 must be blank
        If AllowUpdate = True Then
            AllowUpdate = False
            If ComboBoxVertical4.SelectedIndex <> 0 Then
                ComboBoxDiagonal1.SelectedIndex = 0
                ComboBoxDiagonal2.SelectedIndex = 0
                'and set v3 to match a member if it isn't one
                If ComboBoxVertical3.SelectedIndex = 0 And ComboBoxVertical3.Items.Count > 1 Then ComboBoxVertical3.SelectedIndex = 1
            End If
            ' AllowUpdate is turned back on only after all the changes, so the cleared diagonal
            ' boxes never reach their own handlers.
            AllowUpdate = True
        End If
    End Sub


End Class
