''' <summary>
''' A menu form that routes its buttons to the owning main form. The new-document buttons call
''' creation routines on frmMain with a localized title and then ask the owner to hide the menu. The
''' open, save, license and preferences buttons hand off to the owner's methods. oMainForm must be
''' set before the click handlers or UpdateLanguage run, because they read it. User attempts to
''' close the form are cancelled rather than disposing it.
''' </summary>
Public Class frmMainMenu
    Public oMainForm As frmMain
    Public Sub Button_3DStatics_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_3DStatics.Click
        frmMain.CreateNewStatics(oMainForm.oLanguage.GiveLine(939))
        oMainForm.HideMainMenu()
    End Sub
    Public Sub FadeIn()
        ' Blocks the calling thread about 50 ms per step. Refresh forces each opacity change to
        ' repaint, since the sleeping thread can't handle paint messages.
        For i As Double = 0 To 1.1 Step 0.1
            Me.Opacity = i
            Me.Refresh()
            System.Threading.Thread.Sleep(50)
        Next
    End Sub
    Public Sub FadeOut()
        ' Nine steps take opacity from 0.9 down to 0.1. It never reaches zero here, so hiding the
        ' form is left to the caller.
        For i As Integer = 90 To 10 Step -10
            Me.Opacity = i / 100.0
            Me.Refresh()
            System.Threading.Thread.Sleep(50)
        Next
    End Sub
    Private Sub frmMainMenu_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        LabelApplicationTitle.Text = My.Application.Info.ProductName
        Lbl_Version.Text = My.Application.Info.Version.ToString

        LabelApplicationTitle.Text = My.Application.Info.ProductName.ToString
        LabelCopyright.Text = My.Application.Info.Copyright
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        frmMain.CreateNewTrussJoint("Truss Joint")
        oMainForm.HideMainMenu()
    End Sub

    Private Sub ButtonOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOpen.Click
        oMainForm.OpenButtonClick()
    End Sub

    Private Sub ButtonSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonSave.Click
        oMainForm.SaveButtonClick()
    End Sub

    Private Sub ButtonSaveAs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonSaveAs.Click
        oMainForm.SaveAsButtonClick()
    End Sub

    Private Sub ButtonLicense_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonLicense.Click
        oMainForm.ShowAbout()
    End Sub
    Private Sub MainMenuClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Only closes started by the user are intercepted. Other close reasons, such as
        ' application exit, go through unchanged.
        If e.CloseReason = CloseReason.UserClosing Then

            ' With exactly one document tab, the close is cancelled and the menu stays visible.
            ' With two or more tabs, it is hidden instead.
            If oMainForm.TabControl_Documents.TabCount = 1 Then
                e.Cancel = True
            Else
                e.Cancel = True
                Me.Hide()
            End If

            Return
        End If

    End Sub

    Public Sub UpdateLanguage()

        Me.Text = oMainForm.oLanguage.GiveLine(480)

        If oMainForm.bIsInTrialPeriod = False And oMainForm.bLicense = False Then
            LabelLicense.Text = oMainForm.oLanguage.GiveLine(963)
        End If

        If oMainForm.bIsInTrialPeriod = True Then
            LabelLicense.Text = oMainForm.oLanguage.GiveLine(964)
        End If

        If oMainForm.bLicense = True And oMainForm.bIsInTrialPeriod = False Then
            LabelLicense.Text = oMainForm.oLanguage.GiveLine(962)
        End If

        Label3DStatics.Text = oMainForm.oLanguage.GiveLine(939)
        LabelTrussJoint.Text = oMainForm.oLanguage.GiveLine(957)

        LabelOpen.Text = oMainForm.oLanguage.GiveLine(958)
        LabelSave.Text = oMainForm.oLanguage.GiveLine(959)
        LabelSaveAs.Text = oMainForm.oLanguage.GiveLine(960)
        LabelLicensebutton.Text = oMainForm.oLanguage.GiveLine(961)
        LabelPreferences.Text = oMainForm.oLanguage.GiveLine(938)

    End Sub

    Private Sub ButtonTrussJoint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonTrussJoint.Click
        frmMain.CreateNewTrussJoint(oMainForm.oLanguage.GiveLine(957))
        oMainForm.HideMainMenu()
    End Sub

    Private Sub ButtonPreferences_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonPreferences.Click
        oMainForm.ShowPrefereces()
    End Sub
End Class
