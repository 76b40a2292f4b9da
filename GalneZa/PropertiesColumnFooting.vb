' Keeps a properties panel in step with one or more selected column footings. UpdateForm copies
' the first footing's values into the text boxes and rebuilds the support list, and the event
' handlers write edits back to every footing in SelectedUIObjects. Each text box has two write
' paths: one when it loses focus and one when Enter is pressed. Dimension and location edits must
' first pass CheckFootingDimensions, then call UpdateLightMode and AnalyzeColumnFooting; name,
' rotation, support and material edits call UpdateModel instead. UIControl must be set before the
' form loads, because Load calls UpdateForm, which reads the language object through it.
Imports JalmeTra
Imports ZenneVan

Public Class PropertiesColumnFooting

    ''' <summary>
    ''' Selection being edited. Each element must be a clsUIColumnFooting or Nothing, because every
    ''' loop converts the elements to that type. Element 0 alone supplies the displayed values, the
    ''' support match and the material shown in the dialog.
    ''' </summary>
    Private _oSelectedUIObjects As List(Of clsUIObject)
    Private _oUIControl As StaticsUI = Nothing
    ''' <summary>
    ''' Guard flag. UpdateForm sets it to False while it fills the boxes, so the Leave and
    ''' SelectedIndexChanged handlers that test it do not treat that text as a user edit. The Enter
    ''' handlers never test it.
    ''' </summary>
    Public AllowUpdate As Boolean = True
    ''' <summary>
    ''' True when more than one object is selected. It blanks the boxes, makes an empty name or
    ''' rotation box mean "leave unchanged" on the Leave path, and suppresses the validation message
    ''' box.
    ''' </summary>
    Private MultipleSelected As Boolean = False
    ''' <summary>
    ''' Index of the first footing's support within the data model's SupportList, or -1 when nothing
    ''' matches or several footings are selected; UpdateSupportSelectionList recomputes it each
    ''' time.
    ''' </summary>
    Private SupportIndex As Long = 0

    ''' <summary>
    ''' Setting the selection does not refresh the form; UpdateForm must be called afterwards for
    ''' the boxes to show it.
    ''' </summary>
    Public Property SelectedUIObjects() As List(Of clsUIObject)
        Get
            Return _oSelectedUIObjects
        End Get
        Set(ByVal value As List(Of clsUIObject))
            _oSelectedUIObjects = value
        End Set
    End Property

    Public Property UIControl() As StaticsUI
        Get
            Return _oUIControl
        End Get
        Set(ByVal value As StaticsUI)
            _oUIControl = value
        End Set
    End Property

    Public Sub UpdateForm()

        ' Labels are refreshed before the selection check, so the text follows the current
        ' language even when nothing is selected.
        UpdateLanguage()

        If _oSelectedUIObjects Is Nothing Then Exit Sub

        MultipleSelected = False
        ' Cleared before any Text is assigned, so the boxes being filled do not write back into
        ' the model. It is restored at the end, and also on the early exit for a null first
        ' element.
        AllowUpdate = False
        If _oSelectedUIObjects.Count > 1 Then MultipleSelected = True

        If MultipleSelected = False Then

            ' Check for wrong input:
            If _oSelectedUIObjects(0) Is Nothing Then AllowUpdate = True : Exit Sub

            ' Implicit narrowing from clsUIObject: the first selected object must be a column
            ' footing, or this assignment throws.
            Dim oSelectedElement As clsUIColumnFooting = Me._oSelectedUIObjects(0)

            Me.TextBoxName.Text = oSelectedElement.Name

            '*****************************************************************************************************************************************************************
            Me.TextBox_Rotation.Text = oSelectedElement.Rotation
            ' Numeric properties are converted to String implicitly when they are assigned to
            ' Text.
            Me.TextBox_Width.Text = oSelectedElement.Width
            Me.TextBox_Lenght.Text = oSelectedElement.Lenght
            Me.TextBox_Thickness.Text = oSelectedElement.Thickness
            Me.TextBox_x.Text = oSelectedElement.X
            Me.TextBox_y.Text = oSelectedElement.Y

            Me.TextBox_PierLenght.Text = oSelectedElement.PierLenght
            Me.TextBox_PierWidth.Text = oSelectedElement.PierWidth
            Me.TextBox_Height.Text = oSelectedElement.Height

            ' Material is read without a null check, so a single selected footing must have a
            ' material.
            Me.TextBox_Material.Text = oSelectedElement.Material.Name
        Else
            '*****************************************************************************************************************************************************************
            Me.TextBoxName.Text = ""
            ' No single value can represent several footings, so every box is blanked; each write
            ' handler decides what a blank box means.
            Me.TextBox_Rotation.Text = ""
            Me.TextBox_Width.Text = ""
            Me.TextBox_Lenght.Text = ""
            Me.TextBox_Thickness.Text = ""
            Me.TextBox_x.Text = ""
            Me.TextBox_y.Text = ""

            Me.TextBox_PierLenght.Text = ""
            Me.TextBox_PierWidth.Text = ""
            Me.TextBox_Height.Text = ""

            Me.TextBox_Material.Text = ""
        End If
        ' The support list is rebuilt for both single and multiple selections, while AllowUpdate
        ' is still False.
        Me.UpdateSupportSelectionList()
        AllowUpdate = True


    End Sub
    Public Sub UpdateLanguage()
        ' Every caption is reread from the language object on each call, so a language change
        ' shows on the next UpdateForm.
        Me.LabelFooting.Text = UIControl.oLanguage.GiveLine(136) 'Footing:
        Me.GroupBox_LocationRotation.Text = UIControl.oLanguage.GiveLine(137) 'Location, Rotation
        Me.Label_Support.Text = UIControl.oLanguage.GiveLine(138) 'Support
        Me.Label_Rotation.Text = UIControl.oLanguage.GiveLine(139) 'Rotation
        Me.GroupBox_DimensionMaterial.Text = UIControl.oLanguage.GiveLine(140) 'Dimension, Material
        Me.Label_Material.Text = UIControl.oLanguage.GiveLine(141) 'Material
        Me.Label_Width.Text = UIControl.oLanguage.GiveLine(142) 'Width
        Me.Label_Length.Text = UIControl.oLanguage.GiveLine(143) 'Length
        Me.Label_Thickness.Text = UIControl.oLanguage.GiveLine(144) 'Thickness
        Me.Button_SelectMaterial.Text = UIControl.oLanguage.GiveLine(145) 'Select
        Me.GroupBox_PierDimensions.Text = UIControl.oLanguage.GiveLine(146) 'Pier Dimensions
        Me.Label_PierWidth.Text = UIControl.oLanguage.GiveLine(147) 'Width
        Me.Label_PierHeight.Text = UIControl.oLanguage.GiveLine(148) 'Height
        Me.Label_PierLength.Text = UIControl.oLanguage.GiveLine(149) 'Lenght
    End Sub

    Private Sub PropertiesColumnFooting_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        ' Fills the form once at load; later changes to the selection only appear when UpdateForm
        ' is called again.
        Me.UpdateForm()
    End Sub

    Public Sub UpdateSupportSelectionList()
        ' Sized to the support count. An empty SupportList gives a zero-length array (upper bound
        ' -1), so the combo has no items.
        Dim ItemList(UIControl.DataModel.SupportList.Count - 1) As String
        Dim oSelectedElement As New clsUIColumnFooting
        ' The fresh instance is replaced at once by the first selected object; that object's
        ' support is compared only when a single footing is selected.
        oSelectedElement = Me.SelectedUIObjects(0)

        Dim i As Integer = 0
        SupportIndex = -1
        For Each objSup As clsUISupport In UIControl.DataModel.SupportList
            ItemList(i) = objSup.Name
            ' Reference comparison: only the very object held in SupportList matches, not an equal
            ' copy. If the same object appears more than once, the last index wins.
            If MultipleSelected = False Then If objSup Is oSelectedElement.Support Then SupportIndex = i
            i += 1
        Next

        ' A new BindingContext gives the combo its own currency manager, so its position is not
        ' shared with other controls through the form's context.
        Me.ComboBox_Support.BindingContext = New BindingContext
        ' Binding and the index assignment below can raise SelectedIndexChanged; when called from
        ' UpdateForm, AllowUpdate is still False, so the support handler does not write.
        Me.ComboBox_Support.DataSource = ItemList

        If MultipleSelected = False Then
            ' Example: with supports A, B, C and a footing that holds B, the index is 1; when
            ' nothing matches, -1 leaves the combo showing no selection.
            Me.ComboBox_Support.SelectedIndex = SupportIndex
        Else
            Me.ComboBox_Support.SelectedIndex = -1
        End If

    End Sub

    ''' <summary>
    ''' Runs when the box loses focus. With several footings selected, an empty box changes nothing.
    ''' Otherwise the name is written only to footings whose name differs, and no undo step is saved
    ''' on this path.
    ''' </summary>
    Private Sub TextBoxName_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles TextBoxName.Leave
        If Me.AllowUpdate = False Or (MultipleSelected And Me.TextBoxName.Text = "") Then Exit Sub

        For Each oSelObj As clsUIColumnFooting In Me.SelectedUIObjects

            ' Null entries are skipped on every write path of this form except the support combo
            ' and the material loop.
            If oSelObj Is Nothing Then

            ElseIf Not (Me.TextBoxName.Text = oSelObj.Name) Then 'only if string has changed
                oSelObj.Name = Me.TextBoxName.Text
            End If

        Next

        ' The model is refreshed once after the loop, even if no name changed.
        UIControl.UpdateModel(False)

    End Sub

    ''' <summary>
    ''' Enter saves an undo step and writes the name to every selected footing, changed or not,
    ''' unlike the Leave path.
    ''' </summary>
    Private Sub OnKeyDownName(ByVal sender As Object, ByVal e As KeyEventArgs) Handles TextBoxName.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Return Then
            UIControl.SaveUndoModel()

            For Each oSelObj As clsUIColumnFooting In Me.SelectedUIObjects

                If oSelObj Is Nothing Then

                Else
                    oSelObj.Name = Me.TextBoxName.Text
                End If

            Next

            UIControl.UpdateModel(False)

        End If
    End Sub

    ''' <summary>
    ''' Runs on focus loss. The accepted range is open, strictly between -360 and 360, and negative
    ''' values are wrapped into 0 to 360. A footing is touched only if the parsed value differs from
    ''' its current rotation.
    ''' </summary>
    Private Sub TextBox_Rotation_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles TextBox_Rotation.Leave
        Dim dValue As Double
        If Me.AllowUpdate = False Or (MultipleSelected And Me.TextBox_Rotation.Text = "") Then Exit Sub

        For Each oSelObj As clsUIColumnFooting In Me.SelectedUIObjects

            If oSelObj Is Nothing Then

            ElseIf Not clsTextConversion.StringToDouble(Me.TextBox_Rotation.Text) = oSelObj.Rotation Then
                ' Example: -90 becomes 270 and 45 stays 45. Entering 360 or -400 is rejected, and
                ' the box is reset to the footing's current rotation.
                dValue = clsTextConversion.StringToDouble(Me.TextBox_Rotation.Text)
                If dValue < 360.0 And dValue > -360.0 Then
                    If dValue < 0.0 Then dValue = 360.0 + dValue
                    ' An undo step is saved for each footing that changes, before it is written.
                    UIControl.SaveUndoModel()
                    oSelObj.Rotation = dValue
                Else : Me.TextBox_Rotation.Text = oSelObj.Rotation
                End If
            End If

        Next

        UIControl.UpdateModel(False)

    End Sub
    ''' <summary>
    ''' Unlike the Leave path, this writes every non-null footing without comparing its current
    ''' value. It accepts a blank box even with several selected, and it ignores AllowUpdate.
    ''' </summary>
    Private Sub OnKeyDownRotation(ByVal sender As Object, ByVal e As KeyEventArgs) Handles TextBox_Rotation.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Return Then

            For Each oSelObj As clsUIColumnFooting In Me.SelectedUIObjects

                If oSelObj Is Nothing Then

                Else
                    Dim dValue As Double
                    dValue = clsTextConversion.StringToDouble(Me.TextBox_Rotation.Text)
                    If dValue < 360.0 And dValue > -360.0 Then
                        If dValue < 0.0 Then
                            dValue = 360.0 + dValue
                        End If
                        UIControl.SaveUndoModel()
                        oSelObj.Rotation = dValue
                    Else
                        ' With several footings selected, a rejected value is replaced by each
                        ' footing's rotation in turn, so the box ends up showing the last
                        ' footing's value.
                        Me.TextBox_Rotation.Text = oSelObj.Rotation
                    End If
                End If

            Next

            UIControl.UpdateModel(False)

        End If
    End Sub
    ''' <summary>
    ''' Runs on focus loss. The width is written only when CheckFootingDimensions returns False, and
    ''' the rebar table is rebuilt after each write because the footing size changed.
    ''' </summary>
    Private Sub TextBox_Width_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles TextBox_Width.Leave

        If Me.AllowUpdate = False Then Exit Sub

        For Each oSelObj As clsUIColumnFooting In Me.SelectedUIObjects
            If oSelObj Is Nothing Then

            ElseIf Me.CheckFootingDimensions = False Then
                oSelObj.Width = clsTextConversion.StringToDouble(Me.TextBox_Width.Text)
                oSelObj.UpdateRebarTable()
            End If
        Next
        ' The redraw uses only the first selected footing, and the analysis runs whether or not
        ' validation let the value through.
        UIControl.UpdateLightMode(SelectedUIObjects(0))
        UIControl.oColumnFootingDesignControl.AnalyzeColumnFooting(False)

    End Sub

    Private Sub OnKeyDownWidth(ByVal sender As Object, ByVal e As KeyEventArgs) Handles TextBox_Width.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Return Then

            For Each oSelObj As clsUIColumnFooting In Me.SelectedUIObjects
                ' VB's And does not short-circuit, so CheckFootingDimensions runs even for a null
                ' entry, and it runs once per footing.
                If Not oSelObj Is Nothing And Me.CheckFootingDimensions = False Then
                    oSelObj.Width = clsTextConversion.StringToDouble(Me.TextBox_Width.Text)
                    oSelObj.UpdateRebarTable()
                End If
            Next
            UIControl.UpdateLightMode(SelectedUIObjects(0))
            UIControl.oColumnFootingDesignControl.AnalyzeColumnFooting(False)

        End If
    End Sub

    ''' <summary>
    ''' Same pattern as the width handler: validated write, rebar table rebuild, then redraw and
    ''' analysis.
    ''' </summary>
    Private Sub TextBox_Lenght_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles TextBox_Lenght.Leave

        If Me.AllowUpdate = False Then Exit Sub

        For Each oSelObj As clsUIColumnFooting In Me.SelectedUIObjects
            If oSelObj Is Nothing Then

            ElseIf Me.CheckFootingDimensions = False Then
                oSelObj.Lenght = clsTextConversion.StringToDouble(Me.TextBox_Lenght.Text)
                oSelObj.UpdateRebarTable()
            End If
        Next
        UIControl.UpdateLightMode(SelectedUIObjects(0))
        UIControl.oColumnFootingDesignControl.AnalyzeColumnFooting(False)
    End Sub
    ''' <summary>
    ''' Enter path for length; it writes without consulting AllowUpdate, just like the other Enter
    ''' handlers.
    ''' </summary>
    Private Sub OnKeyDownLenght(ByVal sender As Object, ByVal e As KeyEventArgs) Handles TextBox_Lenght.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Return Then

            For Each oSelObj As clsUIColumnFooting In Me.SelectedUIObjects
                If Not oSelObj Is Nothing And Me.CheckFootingDimensions = False Then
                    oSelObj.Lenght = clsTextConversion.StringToDouble(Me.TextBox_Lenght.Text)
                    oSelObj.UpdateRebarTable()
                End If
            Next
            UIControl.UpdateLightMode(SelectedUIObjects(0))
            UIControl.oColumnFootingDesignControl.AnalyzeColumnFooting(False)

        End If
    End Sub

    ''' <summary>
    ''' Height also goes through the full dimension check, but unlike the plan sizes and thickness
    ''' it does not rebuild the rebar table.
    ''' </summary>
    Private Sub TextBox_Height_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles TextBox_Height.Leave

        If Me.AllowUpdate = False Then Exit Sub

        For Each oSelObj As clsUIColumnFooting In Me.SelectedUIObjects
            If oSelObj Is Nothing Then

            ElseIf Me.CheckFootingDimensions = False Then
                oSelObj.Height = clsTextConversion.StringToDouble(Me.TextBox_Height.Text)
            End If
        Next
        UIControl.UpdateLightMode(SelectedUIObjects(0))
        UIControl.oColumnFootingDesignControl.AnalyzeColumnFooting(False)
    End Sub
    Private Sub OnKeyDownHeight(ByVal sender As Object, ByVal e As KeyEventArgs) Handles TextBox_Height.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Return Then

            For Each oSelObj As clsUIColumnFooting In Me.SelectedUIObjects
                If Not oSelObj Is Nothing And Me.CheckFootingDimensions = False Then
                    oSelObj.Height = clsTextConversion.StringToDouble(Me.TextBox_Height.Text)
                End If
            Next
            UIControl.UpdateLightMode(SelectedUIObjects(0))
            UIControl.oColumnFootingDesignControl.AnalyzeColumnFooting(False)

        End If
    End Sub

    ''' <summary>
    ''' Thickness must be positive to pass validation; a valid change rebuilds the rebar table.
    ''' </summary>
    Private Sub TextBox_Thickness_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles TextBox_Thickness.Leave

        If Me.AllowUpdate = False Then Exit Sub

        For Each oSelObj As clsUIColumnFooting In Me.SelectedUIObjects
            If oSelObj Is Nothing Then

            ElseIf Me.CheckFootingDimensions = False Then
                oSelObj.Thickness = clsTextConversion.StringToDouble(Me.TextBox_Thickness.Text)
                oSelObj.UpdateRebarTable()
            End If
        Next
        UIControl.UpdateLightMode(SelectedUIObjects(0))
        UIControl.oColumnFootingDesignControl.AnalyzeColumnFooting(False)

    End Sub
    Private Sub OnKeyDownThickness(ByVal sender As Object, ByVal e As KeyEventArgs) Handles TextBox_Thickness.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Return Then

            For Each oSelObj As clsUIColumnFooting In Me.SelectedUIObjects
                If Not oSelObj Is Nothing And Me.CheckFootingDimensions = False Then
                    oSelObj.Thickness = clsTextConversion.StringToDouble(Me.TextBox_Thickness.Text)
                    oSelObj.UpdateRebarTable()
                End If
            Next
            UIControl.UpdateLightMode(SelectedUIObjects(0))
            UIControl.oColumnFootingDesignControl.AnalyzeColumnFooting(False)

        End If
    End Sub

    ''' <summary>
    ''' The pier length is checked against the footing length and the X offset before it is written.
    ''' </summary>
    Private Sub TextBox_PierLenght_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles TextBox_PierLenght.Leave

        If Me.AllowUpdate = False Then Exit Sub

        For Each oSelObj As clsUIColumnFooting In Me.SelectedUIObjects
            If oSelObj Is Nothing Then

            ElseIf Me.CheckFootingDimensions = False Then
                oSelObj.PierLenght = clsTextConversion.StringToDouble(Me.TextBox_PierLenght.Text)
                oSelObj.UpdateRebarTable()
            End If
        Next
        UIControl.UpdateLightMode(SelectedUIObjects(0))
        UIControl.oColumnFootingDesignControl.AnalyzeColumnFooting(False)
    End Sub
    Private Sub OnKeyDownPierLenght(ByVal sender As Object, ByVal e As KeyEventArgs) Handles TextBox_PierLenght.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Return Then

            For Each oSelObj As clsUIColumnFooting In Me.SelectedUIObjects
                If Not oSelObj Is Nothing And Me.CheckFootingDimensions = False Then
                    oSelObj.PierLenght = clsTextConversion.StringToDouble(Me.TextBox_PierLenght.Text)
                    oSelObj.UpdateRebarTable()
                End If
            Next
            UIControl.UpdateLightMode(SelectedUIObjects(0))
            UIControl.oColumnFootingDesignControl.AnalyzeColumnFooting(False)

        End If
    End Sub

    ''' <summary>
    ''' The pier width is checked against the footing width and the Y offset before it is written.
    ''' </summary>
    Private Sub TextBox_PierWidth_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles TextBox_PierWidth.Leave

        If Me.AllowUpdate = False Then Exit Sub

        For Each oSelObj As clsUIColumnFooting In Me.SelectedUIObjects
            If oSelObj Is Nothing Then

            ElseIf Me.CheckFootingDimensions = False Then
                oSelObj.PierWidth = clsTextConversion.StringToDouble(Me.TextBox_PierWidth.Text)
                oSelObj.UpdateRebarTable()
            End If
        Next
        UIControl.UpdateLightMode(SelectedUIObjects(0))
        UIControl.oColumnFootingDesignControl.AnalyzeColumnFooting(False)
    End Sub
    Private Sub OnKeyDownPierWidth(ByVal sender As Object, ByVal e As KeyEventArgs) Handles TextBox_PierWidth.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Return Then

            For Each oSelObj As clsUIColumnFooting In Me.SelectedUIObjects
                If Not oSelObj Is Nothing And Me.CheckFootingDimensions = False Then
                    oSelObj.PierWidth = clsTextConversion.StringToDouble(Me.TextBox_PierWidth.Text)
                    oSelObj.UpdateRebarTable()
                End If
            Next
            UIControl.UpdateLightMode(SelectedUIObjects(0))
            UIControl.oColumnFootingDesignControl.AnalyzeColumnFooting(False)

        End If
    End Sub

    ''' <summary>
    ''' Location edits are validated too, because moving the pier can push it past the footing edge;
    ''' no rebar rebuild follows.
    ''' </summary>
    Private Sub TextBox_x_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles TextBox_x.Leave

        If Me.AllowUpdate = False Then Exit Sub

        For Each oSelObj As clsUIColumnFooting In Me.SelectedUIObjects
            If oSelObj Is Nothing Then

            ElseIf Me.CheckFootingDimensions = False Then
                oSelObj.X = clsTextConversion.StringToDouble(Me.TextBox_x.Text)
            End If
        Next
        UIControl.UpdateLightMode(SelectedUIObjects(0))
        UIControl.oColumnFootingDesignControl.AnalyzeColumnFooting(False)
    End Sub
    Private Sub OnKeyDownX(ByVal sender As Object, ByVal e As KeyEventArgs) Handles TextBox_x.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Return Then

            For Each oSelObj As clsUIColumnFooting In Me.SelectedUIObjects
                If Not oSelObj Is Nothing And Me.CheckFootingDimensions = False Then
                    oSelObj.X = clsTextConversion.StringToDouble(Me.TextBox_x.Text)
                End If
            Next
            UIControl.UpdateLightMode(SelectedUIObjects(0))
            UIControl.oColumnFootingDesignControl.AnalyzeColumnFooting(False)

        End If
    End Sub

    ''' <summary>
    ''' The Y offset is validated against the footing width and pier width; no rebar rebuild
    ''' follows.
    ''' </summary>
    Private Sub TextBox_y_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles TextBox_y.Leave

        If Me.AllowUpdate = False Then Exit Sub

        For Each oSelObj As clsUIColumnFooting In Me.SelectedUIObjects
            If oSelObj Is Nothing Then

            ElseIf Me.CheckFootingDimensions = False Then
                oSelObj.Y = clsTextConversion.StringToDouble(Me.TextBox_y.Text)
            End If
        Next
        UIControl.UpdateLightMode(SelectedUIObjects(0))
        UIControl.oColumnFootingDesignControl.AnalyzeColumnFooting(False)
    End Sub
    Private Sub OnKeyDownY(ByVal sender As Object, ByVal e As KeyEventArgs) Handles TextBox_y.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Return Then

            For Each oSelObj As clsUIColumnFooting In Me.SelectedUIObjects
                If Not oSelObj Is Nothing And Me.CheckFootingDimensions = False Then
                    oSelObj.Y = clsTextConversion.StringToDouble(Me.TextBox_y.Text)
                End If
            Next
            UIControl.UpdateLightMode(SelectedUIObjects(0))
            UIControl.oColumnFootingDesignControl.AnalyzeColumnFooting(False)

        End If
    End Sub

    ''' <summary>
    ''' Gives every selected footing the support at the chosen index. Combo indices line up with
    ''' SupportList because the items were built in that list's order.
    ''' </summary>
    Private Sub ComboBox_Support_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles ComboBox_Support.SelectedIndexChanged

        If Me.AllowUpdate = False Then Exit Sub

        For Each oSelObj As clsUIColumnFooting In Me.SelectedUIObjects
            oSelObj.Support = UIControl.DataModel.SupportList(ComboBox_Support.SelectedIndex)
        Next
        ' The model refresh follows the support assignment, not a redraw and analysis as for the
        ' dimension edits.
        UIControl.UpdateModel(False)

    End Sub

    ''' <summary>
    ''' Returns True when the dimensions are invalid, so callers write only when it returns False.
    ''' It reads every text box, not the footing, so one edited value is checked against the others
    ''' as typed. The result is the same for every selected footing: all are updated or none.
    ''' Failed rules show their collected messages in a message box, as the add dialog does, when
    ''' one footing is selected; with several, the boxes are blank and every check fails unasked.
    ''' </summary>
    Private Function CheckFootingDimensions() As Boolean
        ' Every rule runs even after an earlier one fails, so the message collects each failure's
        ' text, each followed by a space.
        Dim bResult As Boolean = False
        Dim sMessage As String = ""

        '...................................................................................................
        '...................................................................................................

        Dim dThickness As Double = clsTextConversion.StringToDouble(Me.TextBox_Thickness.Text)
        ' Values are parsed from the boxes, so blank boxes are read as whatever StringToDouble
        ' returns for an empty string.
        Dim dLength As Double = clsTextConversion.StringToDouble(Me.TextBox_Lenght.Text)
        Dim dWidth As Double = clsTextConversion.StringToDouble(Me.TextBox_Width.Text)
        Dim dPierLength As Double = clsTextConversion.StringToDouble(Me.TextBox_PierLenght.Text)
        Dim dPierWidth As Double = clsTextConversion.StringToDouble(Me.TextBox_PierWidth.Text)
        Dim dPeirHeight As Double = clsTextConversion.StringToDouble(Me.TextBox_Height.Text)
        Dim dX As Double = clsTextConversion.StringToDouble(Me.TextBox_x.Text)
        Dim dY As Double = clsTextConversion.StringToDouble(Me.TextBox_y.Text)

        '...................................................................................................
        '...................................................................................................

        If dThickness <= 0.0 Then

            sMessage += UIControl.oLanguage.GiveLine(1201)                                      'Footing thickness sould be positive.
            sMessage += " "
            bResult = True
        End If

        ' Any single non-positive pier size fails this rule; for example, width 0.4, length 0.4
        ' and height 0 fails.
        If dPierWidth <= 0.0 Or dPierLength <= 0.0 Or dPeirHeight <= 0.0 Then

            sMessage += UIControl.oLanguage.GiveLine(1202)                                      'Pier's dimensions sould be positive.
            sMessage += " "
            bResult = True
        End If

        ' Equal sizes pass: a pier exactly as long or as wide as the footing is allowed.
        If dLength < dPierLength Or dWidth < dPierWidth Then
            sMessage += UIControl.oLanguage.GiveLine(1203)                                      'A footing's dimensions sould be bigger than a pier's dimensions
            sMessage += " "
            bResult = True
        End If
        '...................................................................................................
        '...................................................................................................
        If dLength < dPierLength Or dWidth < dPierWidth Then
            sMessage += UIControl.oLanguage.GiveLine(1203)                                      'A footing's dimensions sould be bigger than a pier's dimensions
            sMessage += " "
            bResult = True
        End If
        '...................................................................................................
        If System.Math.Abs(dX) + System.Math.Abs(dPierLength / 2.0) > dLength * 0.5 Then
            ' Reached when the absolute X offset plus half the pier length exceeds half the
            ' footing length. Example: X = 0.4, pier length 0.6 and length 1.2 give 0.4 + 0.3 =
            ' 0.7 > 0.6, so it fails; X = 0.3 gives exactly 0.6 and passes.
            sMessage += UIControl.oLanguage.GiveLine(1204)
            sMessage += " "
            bResult = True
        End If

        If System.Math.Abs(dY) + System.Math.Abs(dPierWidth / 2.0) > dWidth * 0.5 Then
            ' The same containment test across the width, using Y and the pier width.
            sMessage += UIControl.oLanguage.GiveLine(1205)
            sMessage += " "
            bResult = True
        End If
        '...................................................................................................

        If bResult And Not MultipleSelected Then MessageBox.Show(sMessage)
        Return bResult

    End Function

    ''' <summary>
    ''' Opens a modal concrete picker seeded with the first footing's material. The selection is
    ''' changed only if the dialog is not cancelled and returns a material.
    ''' </summary>
    Private Sub Button_SelectMaterial_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button_SelectMaterial.Click

        Dim oUISteppedFooting As clsUIColumnFooting = Me.SelectedUIObjects(0)
        Dim oMaterialList As New frmMaterialDataBase
        oMaterialList.oLanguage = UIControl.oLanguage
        oMaterialList.MaterialType = clsMaterial.MaterialTypes.Concrete
        oMaterialList.SelectedMaterial = ""
        oMaterialList.CurrentMaterial = oUISteppedFooting.Material
        ' The main form owns the dialog while it is shown, and the ownership is removed once
        ' ShowDialog returns.
        UIControl.oMainForm.AddOwnedForm(oMaterialList)
        oMaterialList.ShowDialog()
        UIControl.oMainForm.RemoveOwnedForm(oMaterialList)

        If oMaterialList.Cancelled = False Then
            If (oMaterialList.MaterialToModel Is Nothing) = False And oMaterialList.MaterialType = clsMaterial.MaterialTypes.Concrete Then
                For Each oUISteppedFooting In Me._oSelectedUIObjects
                    ' A separate clsMaterial is built from the chosen name for each footing, so no
                    ' two footings share one material object.
                    Dim oMaterial As New clsMaterial(clsMaterial.MaterialTypes.Concrete, oMaterialList.SelectedMaterial)
                    oUISteppedFooting.Material = oMaterial
                Next
                UIControl.UpdateModel(False)
            End If
        End If
        ' A form shown with ShowDialog is hidden, not disposed, when it closes, so it must be
        ' disposed explicitly.
        oMaterialList.Dispose()

    End Sub
End Class
