''' <summary>
''' Shows and edits the load components of five members meeting at a truss joint: a chord, two
''' diagonals and two verticals. Components are shown divided by 1000 and written back multiplied by
''' 1000. While AllowUpdate is True, every text-box edit runs SetLoads, which parses all boxes back
''' into the load objects, and then asks the owning design form to recalculate. The design form and
''' all five load objects must be assigned before the form first loads, because Load reads them
''' without null checks. Group boxes for members the joint lacks are disabled, and SetElements
''' refreshes this from any thread. A user close only hides the form.
''' </summary>
Public Class TrussJointLoads
    Public oDiagonal1Load As JalmeTra.clsNodalLoad
    Public oDiagonal2Load As JalmeTra.clsNodalLoad
    Public oVertical3Load As JalmeTra.clsNodalLoad
    Public oVertical4Load As JalmeTra.clsNodalLoad
    Public oChordLoad As JalmeTra.clsNodalLoad
    ''' <summary>
    ''' Gives access to the joint whose members decide which group boxes are enabled, the language
    ''' source for every caption, and CalculateElement, which runs after each edit.
    ''' </summary>
    Public oDesignForm As TrussJointDesignForm
    ''' <summary>
    ''' Public so that callers can also stop the TextChanged handlers from writing the boxes back
    ''' while they change text themselves.
    ''' </summary>
    Public AllowUpdate As Boolean = True

    Private Sub TrussJointLoads_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Only a user close is turned into a hide, so the same instance and its assigned loads can
        ' be shown again. Closes for other reasons go ahead normally.
        If e.CloseReason = CloseReason.UserClosing Then
            Me.Hide()
            e.Cancel = True
        End If
    End Sub


    Private Sub TrussJointLoads_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Filling each box raises its TextChanged event. Without this guard, the first assignment
        ' would run SetLoads while the later boxes still hold old text, and that text would be
        ' written over the loads that have not been displayed yet.
        AllowUpdate = False


        UpdateLanguage()

        ' These lines only disable boxes. A box disabled here stays disabled until SetElements
        ' runs.
        If oDesignForm.oJoint.Diagonal1 Is Nothing Then GroupBoxDiagonal1.Enabled = False
        If oDesignForm.oJoint.Diagonal2 Is Nothing Then GroupBoxDiagonal2.Enabled = False
        If oDesignForm.oJoint.VerticalUpper Is Nothing Then GroupBoxVertical3.Enabled = False
        If oDesignForm.oJoint.VerticalLower Is Nothing Then GroupBoxVertical4.Enabled = False

        'N
        TextBoxN0.Text = oChordLoad.GetComponent(0) / 1000
        TextBoxM0.Text = oChordLoad.GetComponent(4) / 1000

        TextBoxN1.Text = oDiagonal1Load.GetComponent(0) / 1000
        TextBoxM1.Text = oDiagonal1Load.GetComponent(4) / 1000
        ' Component 5 fills the op box for the diagonals and the verticals.
        TextBoxM1op.Text = oDiagonal1Load.GetComponent(5) / 1000

        TextBoxN2.Text = oDiagonal2Load.GetComponent(0) / 1000
        TextBoxM2.Text = oDiagonal2Load.GetComponent(4) / 1000
        TextBoxM2op.Text = oDiagonal2Load.GetComponent(5) / 1000

        TextBoxN3.Text = oVertical3Load.GetComponent(0) / 1000
        TextBoxM3.Text = oVertical3Load.GetComponent(4) / 1000
        TextBoxM3op.Text = oVertical3Load.GetComponent(5) / 1000

        TextBoxN4.Text = oVertical4Load.GetComponent(0) / 1000
        TextBoxM4.Text = oVertical4Load.GetComponent(4) / 1000
        TextBoxM4op.Text = oVertical4Load.GetComponent(5) / 1000

        SetTensionLabels()

        ' The gate is reopened only after every box and label is set, so later user edits flow
        ' back into the loads.
        AllowUpdate = True
    End Sub

    Private Sub SetTensionLabels()
        ' If any of the five loads is unassigned, the method leaves every label unchanged instead
        ' of setting only some of them.
        If oChordLoad Is Nothing = False AndAlso oDiagonal1Load Is Nothing = False _
            AndAlso oDiagonal2Load Is Nothing = False AndAlso oVertical3Load Is Nothing = False _
            AndAlso oVertical4Load Is Nothing = False Then


            If oChordLoad.GetComponent(0) > 0 Then
                Me.LabelN0Compr.Text = oDesignForm.oLanguage.GiveLine(737)
            Else
                Me.LabelN0Compr.Text = oDesignForm.oLanguage.GiveLine(736)
            End If


            If oDiagonal1Load.GetComponent(0) > 0 Then
                Me.LabelN1Compr.Text = oDesignForm.oLanguage.GiveLine(737)
            Else
                Me.LabelN1Compr.Text = oDesignForm.oLanguage.GiveLine(736)
            End If

            If oDiagonal2Load.GetComponent(0) > 0 Then
                Me.LabelN2Compr.Text = oDesignForm.oLanguage.GiveLine(737)
            Else
                Me.LabelN2Compr.Text = oDesignForm.oLanguage.GiveLine(736)
            End If

            If oVertical3Load.GetComponent(0) > 0 Then
                Me.LabelN3Compr.Text = oDesignForm.oLanguage.GiveLine(737)
            Else
                Me.LabelN3Compr.Text = oDesignForm.oLanguage.GiveLine(736)
            End If

            If oVertical4Load.GetComponent(0) > 0 Then
                Me.LabelN4Compr.Text = oDesignForm.oLanguage.GiveLine(737)
            Else
                Me.LabelN4Compr.Text = oDesignForm.oLanguage.GiveLine(736)
            End If
        End If
    End Sub


    Public Sub UpdateLanguage()
        GroupBoxDiagonal1.Text = oDesignForm.oLanguage.GiveLine(742) & " 1"
        GroupBoxDiagonal2.Text = oDesignForm.oLanguage.GiveLine(742) & " 2"
        GroupBoxVertical3.Text = oDesignForm.oLanguage.GiveLine(743) & " 3"
        GroupBoxVertical4.Text = oDesignForm.oLanguage.GiveLine(743) & " 4"
        GroupBoxChord.Text = oDesignForm.oLanguage.GiveLine(744) & " 0"

        Me.Text = oDesignForm.oLanguage.GiveLine(643)

        ' The tension labels are language lines too, so they are refreshed together with the
        ' captions.
        SetTensionLabels()
    End Sub

    Private Sub Button_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Close()
    End Sub

    Private Sub Button_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' The boxes are written back first, so any text not yet written by a TextChanged handler
        ' reaches the loads before the form closes.
        SetLoads()
        Me.Close()
    End Sub

    ''' <summary>
    ''' Every box is parsed on each call, not just the one that changed, so all five loads always
    ''' match the whole form. For example, typing "2.5" in an N box stores 2500 in component 0.
    ''' </summary>
    Private Sub SetLoads()
        oDiagonal1Load.SetComponent(0, ZenneVan.clsTextConversion.StringToDouble(TextBoxN1.Text) * 1000)
        oDiagonal1Load.SetComponent(4, ZenneVan.clsTextConversion.StringToDouble(TextBoxM1.Text) * 1000)
        oDiagonal1Load.SetComponent(5, ZenneVan.clsTextConversion.StringToDouble(TextBoxM1op.Text) * 1000)

        oDiagonal2Load.SetComponent(0, ZenneVan.clsTextConversion.StringToDouble(TextBoxN2.Text) * 1000)
        oDiagonal2Load.SetComponent(4, ZenneVan.clsTextConversion.StringToDouble(TextBoxM2.Text) * 1000)
        oDiagonal2Load.SetComponent(5, ZenneVan.clsTextConversion.StringToDouble(TextBoxM2op.Text) * 1000)

        oVertical3Load.SetComponent(0, ZenneVan.clsTextConversion.StringToDouble(TextBoxN3.Text) * 1000)
        oVertical3Load.SetComponent(4, ZenneVan.clsTextConversion.StringToDouble(TextBoxM3.Text) * 1000)
        oVertical3Load.SetComponent(5, ZenneVan.clsTextConversion.StringToDouble(TextBoxM3op.Text) * 1000)

        oVertical4Load.SetComponent(0, ZenneVan.clsTextConversion.StringToDouble(TextBoxN4.Text) * 1000)
        oVertical4Load.SetComponent(4, ZenneVan.clsTextConversion.StringToDouble(TextBoxM4.Text) * 1000)
        oVertical4Load.SetComponent(5, ZenneVan.clsTextConversion.StringToDouble(TextBoxM4op.Text) * 1000)

        ' Only components 0 and 4 are written for the chord, matching the two chord boxes filled
        ' in Load.
        oChordLoad.SetComponent(0, ZenneVan.clsTextConversion.StringToDouble(TextBoxN0.Text) * 1000)
        oChordLoad.SetComponent(4, ZenneVan.clsTextConversion.StringToDouble(TextBoxM0.Text) * 1000)

        ' The labels are refreshed because a new value for component 0 can change its sign.
        SetTensionLabels()
    End Sub

    Private Sub TextBoxN1_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles TextBoxN1.TextChanged
        ' Each keystroke that passes this gate rewrites all loads and triggers a full
        ' recalculation. The other thirteen handlers below follow the same pattern.
        If AllowUpdate = True Then
            SetLoads()
            oDesignForm.CalculateElement()
        End If
    End Sub

    Private Sub TextBoxM1_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles TextBoxM1.TextChanged
        If AllowUpdate = True Then
            SetLoads()
            oDesignForm.CalculateElement()
        End If
    End Sub

    Private Sub TextBoxN2_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles TextBoxN2.TextChanged
        If AllowUpdate = True Then
            SetLoads()
            oDesignForm.CalculateElement()
        End If
    End Sub

    Private Sub TextBoxM2_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles TextBoxM2.TextChanged
        If AllowUpdate = True Then
            SetLoads()
            oDesignForm.CalculateElement()
        End If
    End Sub

    Private Sub TextBoxN3_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles TextBoxN3.TextChanged
        If AllowUpdate = True Then
            SetLoads()
            oDesignForm.CalculateElement()
        End If
    End Sub

    Private Sub TextBoxM3_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles TextBoxM3.TextChanged
        If AllowUpdate = True Then
            SetLoads()
            oDesignForm.CalculateElement()
        End If
    End Sub

    Private Sub TextBoxN4_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles TextBoxN4.TextChanged
        If AllowUpdate = True Then
            SetLoads()
            oDesignForm.CalculateElement()
        End If
    End Sub

    Private Sub TextBoxM4_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles TextBoxM4.TextChanged
        If AllowUpdate = True Then
            SetLoads()
            oDesignForm.CalculateElement()
        End If
    End Sub

    Private Sub TextBoxN0_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles TextBoxN0.TextChanged
        If AllowUpdate = True Then
            SetLoads()
            oDesignForm.CalculateElement()
        End If
    End Sub

    Private Sub TextBoxM0_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles TextBoxM0.TextChanged
        If AllowUpdate = True Then
            SetLoads()
            oDesignForm.CalculateElement()
        End If
    End Sub

    Private Sub TextBoxM1op_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles TextBoxM1op.TextChanged
        If AllowUpdate = True Then
            SetLoads()
            oDesignForm.CalculateElement()
        End If
    End Sub

    Private Sub TextBoxM2op_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles TextBoxM2op.TextChanged
        If AllowUpdate = True Then
            SetLoads()
            oDesignForm.CalculateElement()
        End If
    End Sub

    Private Sub TextBoxM3op_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles TextBoxM3op.TextChanged
        If AllowUpdate = True Then
            SetLoads()
            oDesignForm.CalculateElement()
        End If
    End Sub

    Private Sub TextBoxM4op_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles TextBoxM4op.TextChanged
        If AllowUpdate = True Then
            SetLoads()
            oDesignForm.CalculateElement()
        End If
    End Sub

    Delegate Sub SetElementsDelegate()
    Public Sub SetElements()

        ' The method can be called from a non-UI thread. If any group box needs marshalling, the
        ' whole method is re-run on the form's thread through a synchronous Invoke.
        If Me.GroupBoxChord.InvokeRequired = True _
        Or Me.GroupBoxDiagonal1.InvokeRequired = True _
        Or Me.GroupBoxDiagonal2.InvokeRequired = True _
        Or Me.GroupBoxVertical3.InvokeRequired = True _
        Or Me.GroupBoxVertical4.InvokeRequired = True Then
            Dim d As New SetElementsDelegate(AddressOf Me.SetElements)
            Me.Invoke(d)
        Else

            ' Unlike Load, this branch also re-enables boxes, so a box disabled earlier comes back
            ' when the joint gains that member. Box 3 follows VerticalUpper and box 4 follows
            ' VerticalLower.
            If oDesignForm.oJoint.Diagonal1 Is Nothing Then GroupBoxDiagonal1.Enabled = False
            If oDesignForm.oJoint.Diagonal2 Is Nothing Then GroupBoxDiagonal2.Enabled = False
            If oDesignForm.oJoint.VerticalUpper Is Nothing Then GroupBoxVertical3.Enabled = False
            If oDesignForm.oJoint.VerticalLower Is Nothing Then GroupBoxVertical4.Enabled = False
            If oDesignForm.oJoint.Diagonal1 Is Nothing = False Then GroupBoxDiagonal1.Enabled = True
            If oDesignForm.oJoint.Diagonal2 Is Nothing = False Then GroupBoxDiagonal2.Enabled = True
            If oDesignForm.oJoint.VerticalUpper Is Nothing = False Then GroupBoxVertical3.Enabled = True
            If oDesignForm.oJoint.VerticalLower Is Nothing = False Then GroupBoxVertical4.Enabled = True
        End If

    End Sub

End Class
