' Edits the four displacement limits of one member object: local and global, each in Z and Y. Each
' limit has a type picked by three radio buttons (stored as 1, 2 or 3) and two numbers, Div and
' Val, typed into text boxes. UpdateControl copies the member's values into the controls and keeps
' AllowModelUpdate false while it does, so the change events it sets off write nothing back. After
' that, each handler writes its one field to the member and calls UpdateModel, which refreshes the
' view through UIControl and reruns the analysis that matches the member's kind through
' DesignControl. UpdateLanguage is separate and only relabels the group boxes.
Imports System.Windows.Forms.Control
Imports ZenneVan.clsTextConversion


Public Class DisplacementParameters


    ''' <summary>
    ''' Declared without a type, so it is Object and late bound. Every handler checks that it is a
    ''' clsUIMember before casting, and does nothing for any other object.
    ''' </summary>
    Public UIObject
    ''' <summary>
    ''' Backing field for UIControl. UpdateLanguage and UpdateModel both read it, but only
    ''' UpdateLanguage checks it for Nothing.
    ''' </summary>
    Private _UIControl As StaticsUI

    Public Property UIControl() As StaticsUI
        Get
            Return _UIControl
        End Get
        Set(ByVal value As StaticsUI)
            _UIControl = value
        End Set
    End Property

    ''' <summary>
    ''' Sets the four group box captions from the language object's numbered lines. Without a
    ''' UIControl the captions keep whatever text they already had.
    ''' </summary>
    Public Sub UpdateLanguage()

        If UIControl Is Nothing Then Exit Sub

        GroupBoxZL.Text = UIControl.oLanguage.GiveLine(1381)
        GroupBoxYL.Text = UIControl.oLanguage.GiveLine(1382)
        GroupBoxZG.Text = UIControl.oLanguage.GiveLine(1384)
        GroupBoxYG.Text = UIControl.oLanguage.GiveLine(1385)

    End Sub

    ''' <summary>
    ''' Gate for every handler below. As a Boolean field it starts false, so nothing is written back
    ''' until UpdateControl has finished once with a non-Nothing UIObject.
    ''' </summary>
    Public AllowModelUpdate As Boolean
    ''' <summary>
    ''' Shared tail of every handler, run after the member has taken one new value. The gate is
    ''' checked again here, so a direct call during UpdateControl also does nothing.
    ''' </summary>
    Private Sub UpdateModel()
        If AllowModelUpdate = False Then Exit Sub

        ' Runs before the analysis and for every member kind. A member that is none of the three
        ' types below gets only this call.
        UIControl.UpdateLightMode(UIObject)

        ' DesignControl is late bound, so these method names are resolved at run time on whatever
        ' object was assigned to it. Each TypeOf test is separate, and the matching analysis is
        ' called with False.
        If TypeOf UIObject Is JalmeTra.clsUISteelMember Then DesignControl.AnalyzeSteelMember(False)
        If TypeOf UIObject Is JalmeTra.clsUITimberMember Then DesignControl.AnalyzeTimberMember(False)
        If TypeOf UIObject Is JalmeTra.clsUIConcreteMember Then DesignControl.AnalyzeConcreteBeam(False)
    End Sub

    ''' <summary>
    ''' Untyped, like UIObject. It must be set before an edit reaches UpdateModel for a steel,
    ''' timber or concrete member, because UpdateModel calls it without a Nothing check.
    ''' </summary>
    Public DesignControl
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    ''' <summary>
    ''' Call this after assigning UIObject. It loads the member into the controls and then enables
    ''' write-back.
    ''' </summary>
    Public Sub UpdateControl()

        Dim md As JalmeTra.clsUIMember

        ' Cleared before the Nothing test. If UIObject is Nothing, the flag stays false and every
        ' handler stays inert until a later call with a real object.
        AllowModelUpdate = False
        If UIObject Is Nothing Then Exit Sub
        If TypeOf UIObject Is JalmeTra.clsUIMember Then
            md = UIObject

            ' Type 1 selects the none button, 2 the division button and 3 the value button. Any
            ' other stored value leaves the group's buttons as they were. Setting Checked raises
            ' CheckedChanged, which the cleared flag stops from writing back.
            If md.DisplacementLimitZLocalType = 1 Then RadioButtonZLnone.Checked = True
            If md.DisplacementLimitZLocalType = 2 Then RadioButtonZLDiv.Checked = True
            If md.DisplacementLimitZLocalType = 3 Then RadioButtonZLVal.Checked = True

            If md.DisplacementLimitZGlobalType = 1 Then RadioButtonZGNone.Checked = True
            If md.DisplacementLimitZGlobalType = 2 Then RadioButtonZGDiv.Checked = True
            If md.DisplacementLimitZGlobalType = 3 Then RadioButtonZGVal.Checked = True

            If md.DisplacementLimitYLocalType = 1 Then RadioButtonYLNone.Checked = True
            If md.DisplacementLimitYLocalType = 2 Then RadioButtonYLDiv.Checked = True
            If md.DisplacementLimitYLocalType = 3 Then RadioButtonYLVal.Checked = True

            If md.DisplacementLimitYGlobalType = 1 Then RadioButtonYGNone.Checked = True
            If md.DisplacementLimitYGlobalType = 2 Then RadioButtonYGDiv.Checked = True
            If md.DisplacementLimitYGlobalType = 3 Then RadioButtonYGVal.Checked = True

            ' The numeric properties are converted to text implicitly. The TextChanged events this
            ' raises are stopped by the cleared flag.
            TextBoxZLDiv.Text = md.DisplacementLimitZLocalDiv
            TextBoxZGDiv.Text = md.DisplacementLimitZGlobalDiv
            TextBoxZLVal.Text = md.DisplacementLimitZLocalValue
            TextBoxZGVal.Text = md.DisplacementLimitZGlobalValue

            TextBoxYLDiv.Text = md.DisplacementLimitYLocalDiv
            TextBoxYGDiv.Text = md.DisplacementLimitYGlobalDiv
            TextBoxYLVal.Text = md.DisplacementLimitYLocalValue
            TextBoxYGVal.Text = md.DisplacementLimitYGlobalValue

        End If
        ' Only from here on do user edits reach the member.
        AllowModelUpdate = True
    End Sub

    ''' <summary>
    ''' TextChanged fires on every keystroke, so each partial entry is stored and analysed. For
    ''' example, typing 250 stores the converted value of 2, then 25, then 250, and reruns the
    ''' analysis three times. The text is parsed by StringToDouble, not validated here.
    ''' </summary>
    Private Sub TextBox_ZLDivTextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxZLDiv.TextChanged
        If AllowModelUpdate = False Then Exit Sub
        If UIObject Is Nothing Then Exit Sub
        If TypeOf UIObject Is JalmeTra.clsUIMember = False Then Exit Sub
        CType(UIObject, JalmeTra.clsUIMember).DisplacementLimitZLocalDiv = StringToDouble(TextBoxZLDiv.Text)
        UpdateModel()
    End Sub
    ''' <summary>
    ''' Same pattern as the Z local division handler, writing the Z global division.
    ''' </summary>
    Private Sub TextBox_ZGDivTextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxZGDiv.TextChanged
        If AllowModelUpdate = False Then Exit Sub
        If UIObject Is Nothing Then Exit Sub
        If TypeOf UIObject Is JalmeTra.clsUIMember = False Then Exit Sub
        CType(UIObject, JalmeTra.clsUIMember).DisplacementLimitZGlobalDiv = StringToDouble(TextBoxZGDiv.Text)
        UpdateModel()
    End Sub

    ''' <summary>
    ''' Same pattern, for the Y local division. The Y handlers mirror the Z ones field for field.
    ''' </summary>
    Private Sub TextBox_YLDivTextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxYLDiv.TextChanged
        If AllowModelUpdate = False Then Exit Sub
        If UIObject Is Nothing Then Exit Sub
        If TypeOf UIObject Is JalmeTra.clsUIMember = False Then Exit Sub
        CType(UIObject, JalmeTra.clsUIMember).DisplacementLimitYLocalDiv = StringToDouble(TextBoxYLDiv.Text)
        UpdateModel()
    End Sub
    ''' <summary>
    ''' Writes the Y global division and then refreshes the model.
    ''' </summary>
    Private Sub TextBox_YGDivTextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxYGDiv.TextChanged
        If AllowModelUpdate = False Then Exit Sub
        If UIObject Is Nothing Then Exit Sub
        If TypeOf UIObject Is JalmeTra.clsUIMember = False Then Exit Sub
        CType(UIObject, JalmeTra.clsUIMember).DisplacementLimitYGlobalDiv = StringToDouble(TextBoxYGDiv.Text)
        UpdateModel()
    End Sub

    ''' <summary>
    ''' The Val boxes feed the Value fields, which are separate from the Div fields. Both are kept
    ''' on the member whichever type is selected.
    ''' </summary>
    Private Sub TextBox_ZLvalTextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxZLVal.TextChanged
        If AllowModelUpdate = False Then Exit Sub
        If UIObject Is Nothing Then Exit Sub
        If TypeOf UIObject Is JalmeTra.clsUIMember = False Then Exit Sub
        CType(UIObject, JalmeTra.clsUIMember).DisplacementLimitZLocalValue = StringToDouble(TextBoxZLVal.Text)
        UpdateModel()
    End Sub
    ''' <summary>
    ''' Writes the Z global value on each change of its text box.
    ''' </summary>
    Private Sub TextBox_ZGvalTextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxZGVal.TextChanged
        If AllowModelUpdate = False Then Exit Sub
        If UIObject Is Nothing Then Exit Sub
        If TypeOf UIObject Is JalmeTra.clsUIMember = False Then Exit Sub
        CType(UIObject, JalmeTra.clsUIMember).DisplacementLimitZGlobalValue = StringToDouble(TextBoxZGVal.Text)
        UpdateModel()
    End Sub
    ''' <summary>
    ''' Writes the Y local value and reruns the analysis for the member's kind.
    ''' </summary>
    Private Sub TextBox_YLvalTextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxYLVal.TextChanged
        If AllowModelUpdate = False Then Exit Sub
        If UIObject Is Nothing Then Exit Sub
        If TypeOf UIObject Is JalmeTra.clsUIMember = False Then Exit Sub
        CType(UIObject, JalmeTra.clsUIMember).DisplacementLimitYLocalValue = StringToDouble(TextBoxYLVal.Text)
        UpdateModel()
    End Sub
    ''' <summary>
    ''' Last text handler; it writes the Y global value.
    ''' </summary>
    Private Sub TextBox_YGvalTextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxYGVal.TextChanged
        If AllowModelUpdate = False Then Exit Sub
        If UIObject Is Nothing Then Exit Sub
        If TypeOf UIObject Is JalmeTra.clsUIMember = False Then Exit Sub
        CType(UIObject, JalmeTra.clsUIMember).DisplacementLimitYGlobalValue = StringToDouble(TextBoxYGVal.Text)
        UpdateModel()
    End Sub

    ''' <summary>
    ''' This event is raised for the button being unchecked as well as for the one being checked,
    ''' so only the button that becomes checked stores its type and reruns the check.
    ''' </summary>
    Private Sub RadioButtonZLnone_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonZLnone.CheckedChanged
        ' OrElse short-circuits, so the Checked test runs only when updates are allowed. Either
        ' failing condition ends the handler before the member is touched.
        If AllowModelUpdate = False OrElse RadioButtonZLnone.Checked = False Then Exit Sub
        If UIObject Is Nothing Then Exit Sub
        If TypeOf UIObject Is JalmeTra.clsUIMember = False Then Exit Sub
        CType(UIObject, JalmeTra.clsUIMember).DisplacementLimitZLocalType = 1
        UpdateModel()

    End Sub
    ''' <summary>
    ''' Stores 2, the code UpdateControl maps back to this division button for Z local.
    ''' </summary>
    Private Sub RadioButtonZLDiv_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonZLDiv.CheckedChanged
        If AllowModelUpdate = False OrElse RadioButtonZLDiv.Checked = False Then Exit Sub
        If UIObject Is Nothing Then Exit Sub
        If TypeOf UIObject Is JalmeTra.clsUIMember = False Then Exit Sub
        CType(UIObject, JalmeTra.clsUIMember).DisplacementLimitZLocalType = 2
        UpdateModel()
    End Sub
    ''' <summary>
    ''' Stores 3, matching the value button for Z local.
    ''' </summary>
    Private Sub RadioButtonZLVal_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonZLVal.CheckedChanged
        If AllowModelUpdate = False OrElse RadioButtonZLVal.Checked = False Then Exit Sub
        If UIObject Is Nothing Then Exit Sub
        If TypeOf UIObject Is JalmeTra.clsUIMember = False Then Exit Sub
        CType(UIObject, JalmeTra.clsUIMember).DisplacementLimitZLocalType = 3
        UpdateModel()
    End Sub
    ''' <summary>
    ''' The Z global group uses the same 1, 2, 3 coding as Z local, stored in its own property.
    ''' </summary>
    Private Sub RadioButtonZGNone_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonZGNone.CheckedChanged
        If AllowModelUpdate = False OrElse RadioButtonZGNone.Checked = False Then Exit Sub
        If UIObject Is Nothing Then Exit Sub
        If TypeOf UIObject Is JalmeTra.clsUIMember = False Then Exit Sub
        CType(UIObject, JalmeTra.clsUIMember).DisplacementLimitZGlobalType = 1
        UpdateModel()
    End Sub
    ''' <summary>
    ''' Stores 2 for Z global.
    ''' </summary>
    Private Sub RadioButtonZGDiv_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonZGDiv.CheckedChanged
        If AllowModelUpdate = False OrElse RadioButtonZGDiv.Checked = False Then Exit Sub
        If UIObject Is Nothing Then Exit Sub
        If TypeOf UIObject Is JalmeTra.clsUIMember = False Then Exit Sub
        CType(UIObject, JalmeTra.clsUIMember).DisplacementLimitZGlobalType = 2
        UpdateModel()
    End Sub
    ''' <summary>
    ''' Stores 3 for Z global.
    ''' </summary>
    Private Sub RadioButtonZGVal_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonZGVal.CheckedChanged
        If AllowModelUpdate = False OrElse RadioButtonZGVal.Checked = False Then Exit Sub
        If UIObject Is Nothing Then Exit Sub
        If TypeOf UIObject Is JalmeTra.clsUIMember = False Then Exit Sub
        CType(UIObject, JalmeTra.clsUIMember).DisplacementLimitZGlobalType = 3
        UpdateModel()
    End Sub
    ''' <summary>
    ''' The Y local group, coded 1 to 3 like the Z groups.
    ''' </summary>
    Private Sub RadioButtonYLNone_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonYLNone.CheckedChanged
        If AllowModelUpdate = False OrElse RadioButtonYLNone.Checked = False Then Exit Sub
        If UIObject Is Nothing Then Exit Sub
        If TypeOf UIObject Is JalmeTra.clsUIMember = False Then Exit Sub
        CType(UIObject, JalmeTra.clsUIMember).DisplacementLimitYLocalType = 1
        UpdateModel()
    End Sub
    ''' <summary>
    ''' Stores 2 for Y local.
    ''' </summary>
    Private Sub RadioButtonYLDiv_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonYLDiv.CheckedChanged
        If AllowModelUpdate = False OrElse RadioButtonYLDiv.Checked = False Then Exit Sub
        If UIObject Is Nothing Then Exit Sub
        If TypeOf UIObject Is JalmeTra.clsUIMember = False Then Exit Sub
        CType(UIObject, JalmeTra.clsUIMember).DisplacementLimitYLocalType = 2
        UpdateModel()
    End Sub
    ''' <summary>
    ''' Stores 3 for Y local.
    ''' </summary>
    Private Sub RadioButtonYLVal_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonYLVal.CheckedChanged
        If AllowModelUpdate = False OrElse RadioButtonYLVal.Checked = False Then Exit Sub
        If UIObject Is Nothing Then Exit Sub
        If TypeOf UIObject Is JalmeTra.clsUIMember = False Then Exit Sub
        CType(UIObject, JalmeTra.clsUIMember).DisplacementLimitYLocalType = 3
        UpdateModel()
    End Sub
    ''' <summary>
    ''' The Y global group begins here, with 1 for none.
    ''' </summary>
    Private Sub RadioButtonYGNone_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonYGNone.CheckedChanged
        If AllowModelUpdate = False OrElse RadioButtonYGNone.Checked = False Then Exit Sub
        If UIObject Is Nothing Then Exit Sub
        If TypeOf UIObject Is JalmeTra.clsUIMember = False Then Exit Sub
        CType(UIObject, JalmeTra.clsUIMember).DisplacementLimitYGlobalType = 1
        UpdateModel()
    End Sub
    ''' <summary>
    ''' Stores 2 for Y global.
    ''' </summary>
    Private Sub RadioButtonYGDiv_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonYGDiv.CheckedChanged
        If AllowModelUpdate = False OrElse RadioButtonYGDiv.Checked = False Then Exit Sub
        If UIObject Is Nothing Then Exit Sub
        If TypeOf UIObject Is JalmeTra.clsUIMember = False Then Exit Sub
        CType(UIObject, JalmeTra.clsUIMember).DisplacementLimitYGlobalType = 2
        UpdateModel()
    End Sub
    ''' <summary>
    ''' Stores 3 for Y global. As in every radio handler, the button being unchecked returns early,
    ''' so one click writes once.
    ''' </summary>
    Private Sub RadioButtonYGVal_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonYGVal.CheckedChanged
        If AllowModelUpdate = False OrElse RadioButtonYGVal.Checked = False Then Exit Sub
        If UIObject Is Nothing Then Exit Sub
        If TypeOf UIObject Is JalmeTra.clsUIMember = False Then Exit Sub
        CType(UIObject, JalmeTra.clsUIMember).DisplacementLimitYGlobalType = 3
        UpdateModel()
    End Sub
End Class
