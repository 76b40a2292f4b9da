' Embeds a design form in a user control with a toolbar and forwards the toolbar buttons to
' late-bound calls on the object held in DesignUI. On load it creates a report folder for this
' instance and embeds DesignUI in the input panel when it is a TrussJointDesignForm. It then shows
' the matching joint picture, docks the results panel and applies the language text. Returning to
' the host goes through two delegates, ShowMainMenu and CloseModule, which the host assigns.
' DesignCode, oLanguage and oMainform are handed on to the dialogs this control opens, so they
' need to be set before Load runs or a button is clicked.
Partial Public Class DesignModule
    Inherits System.Windows.Forms.UserControl

    Friend WithEvents ToolStripButton_Report As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton_LoadCombinations As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton_LoadCases As System.Windows.Forms.ToolStripButton
    Friend WithEvents Panel_Results As System.Windows.Forms.Panel
    Friend WithEvents Panel_Input As System.Windows.Forms.Panel

    Friend WithEvents ToolStripButtonLoads As System.Windows.Forms.ToolStripButton
    Friend WithEvents PanelPictureTrussJointKT As System.Windows.Forms.Panel
    Friend WithEvents PanelPictureTrussJointKTgap As System.Windows.Forms.Panel
    Friend WithEvents PanelPictureTrussJointN As System.Windows.Forms.Panel
    Friend WithEvents PanelPictureTrussJointNgap As System.Windows.Forms.Panel
    Friend WithEvents PanelPictureTrussJointKgap As System.Windows.Forms.Panel
    Friend WithEvents PanelPictureTrussJointY As System.Windows.Forms.Panel
    Friend WithEvents PanelPictureTrussJointK As System.Windows.Forms.Panel
    Friend WithEvents PanelPictureTrussJointX As System.Windows.Forms.Panel
    Friend WithEvents PanelPictureTrussJointT As System.Windows.Forms.Panel
    Friend WithEvents ToolStripButtonClose As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButtonMainMenu As System.Windows.Forms.ToolStripButton

    ''' <summary>
    ''' Passed by reference to the load combinations dialog, so that dialog works on the same design
    ''' code object as this module.
    ''' </summary>
    Public DesignCode As JalmeTra.DesignCode
    ''' <summary>
    ''' Supplies every button caption through GiveLine and is passed on to DesignUI and the dialogs.
    ''' Load calls UpdateLanguage, so this must be set before the control loads.
    ''' </summary>
    Public oLanguage As JalmeTra.LanguageDataBase

    ''' <summary>
    ''' ChangePicture compares DesignUI.pictureType with these values, and each member has its own
    ''' picture panel.
    ''' </summary>
    Public Enum PictureTypes
        TrussJointKT
        TrussJointKTgap
        TrussJointN
        TrussJointNgap
        TrussJointK
        TrussJointKgap
        trussJointY
        TrussJointT
        TrussJointX
    End Enum

    ''' <summary>
    ''' Late-bound object, so every member used on it is resolved at run time: pictureType,
    ''' ReportFolder, oLanguage, UpdateLanguage, ShowReport, ShowLoadForm and CloseDialogs. An
    ''' assigned object that lacks any of them fails only when that call is reached.
    ''' </summary>
    Public DesignUI As Object


    ''' <summary>
    ''' Shows the joint picture panel chosen by DesignUI.pictureType, places it at the top-left
    ''' corner and gives it a fixed size, then hides the other eight panels.
    ''' </summary>
    Sub ChangePicture()
        Dim LeftTop As Point
        Dim Rightdown As Point

        LeftTop.X = 0
        LeftTop.Y = 0

        ' This point is assigned as a Size below, giving the shown panel a width of 580 and a
        ' height of 188.
        Rightdown.X = 580
        Rightdown.Y = 188

        ' Each block sets all nine Visible flags, so at most one panel stays shown. For example, a
        ' pictureType of TrussJointK fails every test except the third block, which sizes and
        ' shows only the K panel. A value outside the enum matches no block and leaves the panels
        ' as they were.
        If DesignUI.pictureType = PictureTypes.TrussJointKTgap Then
            PanelPictureTrussJointKTgap.Size = Rightdown
            PanelPictureTrussJointKTgap.Location = LeftTop
            PanelPictureTrussJointKTgap.Visible = True
            PanelPictureTrussJointKT.Visible = False
            PanelPictureTrussJointK.Visible = False
            PanelPictureTrussJointKgap.Visible = False
            PanelPictureTrussJointN.Visible = False
            PanelPictureTrussJointNgap.Visible = False
            PanelPictureTrussJointY.Visible = False
            PanelPictureTrussJointT.Visible = False
            PanelPictureTrussJointX.Visible = False
        End If
        If DesignUI.pictureType = PictureTypes.TrussJointKT Then
            PanelPictureTrussJointKT.Size = Rightdown
            PanelPictureTrussJointKT.Location = LeftTop
            PanelPictureTrussJointKTgap.Visible = False
            PanelPictureTrussJointKT.Visible = True
            PanelPictureTrussJointK.Visible = False
            PanelPictureTrussJointKgap.Visible = False
            PanelPictureTrussJointN.Visible = False
            PanelPictureTrussJointNgap.Visible = False
            PanelPictureTrussJointY.Visible = False
            PanelPictureTrussJointT.Visible = False
            PanelPictureTrussJointX.Visible = False
        End If
        If DesignUI.pictureType = PictureTypes.TrussJointK Then
            PanelPictureTrussJointK.Size = Rightdown
            PanelPictureTrussJointK.Location = LeftTop
            PanelPictureTrussJointKTgap.Visible = False
            PanelPictureTrussJointKT.Visible = False
            PanelPictureTrussJointK.Visible = True
            PanelPictureTrussJointKgap.Visible = False
            PanelPictureTrussJointN.Visible = False
            PanelPictureTrussJointNgap.Visible = False
            PanelPictureTrussJointY.Visible = False
            PanelPictureTrussJointT.Visible = False
            PanelPictureTrussJointX.Visible = False
        End If

        If DesignUI.pictureType = PictureTypes.TrussJointKgap Then
            PanelPictureTrussJointKgap.Size = Rightdown
            PanelPictureTrussJointKgap.Location = LeftTop
            PanelPictureTrussJointKTgap.Visible = False
            PanelPictureTrussJointKT.Visible = False
            PanelPictureTrussJointK.Visible = False
            PanelPictureTrussJointKgap.Visible = True
            PanelPictureTrussJointN.Visible = False
            PanelPictureTrussJointNgap.Visible = False
            PanelPictureTrussJointY.Visible = False
            PanelPictureTrussJointT.Visible = False
            PanelPictureTrussJointX.Visible = False
        End If
        If DesignUI.pictureType = PictureTypes.TrussJointN Then
            PanelPictureTrussJointN.Size = Rightdown
            PanelPictureTrussJointN.Location = LeftTop
            PanelPictureTrussJointKTgap.Visible = False
            PanelPictureTrussJointKT.Visible = False
            PanelPictureTrussJointK.Visible = False
            PanelPictureTrussJointKgap.Visible = False
            PanelPictureTrussJointN.Visible = True
            PanelPictureTrussJointNgap.Visible = False
            PanelPictureTrussJointY.Visible = False
            PanelPictureTrussJointT.Visible = False
            PanelPictureTrussJointX.Visible = False
        End If
        If DesignUI.pictureType = PictureTypes.TrussJointNgap Then
            PanelPictureTrussJointNgap.Size = Rightdown
            PanelPictureTrussJointNgap.Location = LeftTop
            PanelPictureTrussJointKTgap.Visible = False
            PanelPictureTrussJointKT.Visible = False
            PanelPictureTrussJointK.Visible = False
            PanelPictureTrussJointKgap.Visible = False
            PanelPictureTrussJointN.Visible = False
            PanelPictureTrussJointNgap.Visible = True
            PanelPictureTrussJointY.Visible = False
            PanelPictureTrussJointT.Visible = False
            PanelPictureTrussJointX.Visible = False
        End If
        If DesignUI.pictureType = PictureTypes.trussJointY Then
            PanelPictureTrussJointY.Size = Rightdown
            PanelPictureTrussJointY.Location = LeftTop
            PanelPictureTrussJointKTgap.Visible = False
            PanelPictureTrussJointKT.Visible = False
            PanelPictureTrussJointK.Visible = False
            PanelPictureTrussJointKgap.Visible = False
            PanelPictureTrussJointN.Visible = False
            PanelPictureTrussJointNgap.Visible = False
            PanelPictureTrussJointY.Visible = True
            PanelPictureTrussJointT.Visible = False
            PanelPictureTrussJointX.Visible = False
        End If
        If DesignUI.pictureType = PictureTypes.TrussJointT Then
            PanelPictureTrussJointT.Size = Rightdown
            PanelPictureTrussJointT.Location = LeftTop
            PanelPictureTrussJointKTgap.Visible = False
            PanelPictureTrussJointKT.Visible = False
            PanelPictureTrussJointK.Visible = False
            PanelPictureTrussJointKgap.Visible = False
            PanelPictureTrussJointN.Visible = False
            PanelPictureTrussJointNgap.Visible = False
            PanelPictureTrussJointY.Visible = False
            PanelPictureTrussJointT.Visible = True
            PanelPictureTrussJointX.Visible = False
        End If
        If DesignUI.pictureType = PictureTypes.TrussJointX Then
            PanelPictureTrussJointX.Size = Rightdown
            PanelPictureTrussJointX.Location = LeftTop
            PanelPictureTrussJointKTgap.Visible = False
            PanelPictureTrussJointKT.Visible = False
            PanelPictureTrussJointK.Visible = False
            PanelPictureTrussJointKgap.Visible = False
            PanelPictureTrussJointN.Visible = False
            PanelPictureTrussJointNgap.Visible = False
            PanelPictureTrussJointY.Visible = False
            PanelPictureTrussJointT.Visible = False
            PanelPictureTrussJointX.Visible = True
        End If


    End Sub


    ''' <summary>
    ''' Sets the toolbar captions from numbered lines of the language database, then passes the
    ''' language to the embedded design UI.
    ''' </summary>
    Public Sub UpdateLanguage()
        Me.ToolStripButtonMainMenu.Text = oLanguage.GiveLine(480)
        Me.ToolStripButtonClose.Text = oLanguage.GiveLine(481)

        Me.ToolStripButton_Report.Text = oLanguage.GiveLine(896)

        Me.ToolStripButtonLoads.Text = oLanguage.GiveLine(643)

        Me.ToolStripButton_LoadCombinations.Text = oLanguage.GiveLine(650)
        Me.ToolStripButton_LoadCases.Text = oLanguage.GiveLine(649)

        ' The language is assigned before DesignUI.UpdateLanguage is called, so the design UI
        ' reads its text from the same database as this toolbar.
        DesignUI.oLanguage = oLanguage
        DesignUI.UpdateLanguage()

    End Sub

    Private Sub ToolStripButton_LoadCombinations_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton_LoadCombinations.Click

        ' A new dialog is created on each click and shown modally, so this handler returns only
        ' after the dialog closes.
        Dim oForm As New frmCombinations
        oForm.oLanguage = oLanguage
        oForm.DesignCode = DesignCode
        oForm.ShowDialog()
    End Sub

    ''' <summary>
    ''' The order matters: the report folder is set first, DesignUI is then embedded and its picture
    ''' chosen, and UpdateLanguage runs last, once DesignUI is in place.
    ''' </summary>
    Private Sub DesignModule_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' set report folder
        Dim id As String = System.Guid.NewGuid().ToString()
        ' The folder name is the temp path plus a fresh GUID string, so each load of the control
        ' gets its own folder.
        Dim Reportfolder As String = BrimevioFileIO.clsPaths.GetTempPath
        Reportfolder += System.Guid.NewGuid().ToString()
        ' Directory.CreateDirectory also creates any missing parent folders. The Exists check
        ' skips the call when the folder is already there.
        If System.IO.Directory.Exists(Reportfolder) = False Then
            System.IO.Directory.CreateDirectory(Reportfolder)
        End If

        ' The design UI stores its report output under this folder, so it has to be set before the
        ' report button can be used.
        DesignUI.ReportFolder = Reportfolder


        ' The load cases and load combinations buttons are enabled or disabled together, both
        ' following the LoadCombinations flag.
        If LoadCombinations = True Then
            ToolStripButton_LoadCases.Enabled = True
            ToolStripButton_LoadCombinations.Enabled = True
        Else
            ToolStripButton_LoadCases.Enabled = False
            ToolStripButton_LoadCombinations.Enabled = False
        End If

        ' Only a TrussJointDesignForm is added to the input panel and given a picture. Any other
        ' DesignUI still gets a report folder and language text but is not shown in this control.
        If TypeOf (DesignUI) Is TrussJointDesignForm Then
            Dim oUI As TrussJointDesignForm
            oUI = DesignUI

            ' Gives the embedded form a reference back to this module so it can reach the toolbar
            ' host.
            oUI.oDesignModule = Me
            oUI.oLanguage = oLanguage

            Panel_Input.Controls.Add(oUI)
            oUI.Dock = DockStyle.Fill

            ' Called after docking so that the selected picture panel is shown once the form is in
            ' place.
            ChangePicture()
        End If



        ' AutoScroll lets results larger than the docked panel be scrolled rather than clipped.
        Panel_Results.Controls.Add(ResultsPanel)
        ResultsPanel.Dock = DockStyle.Fill
        ResultsPanel.AutoScroll = True

        ' Runs last because it calls into DesignUI, which by this point has its language set and,
        ' for a truss joint form, is already embedded.
        Call UpdateLanguage()

    End Sub

    ''' <summary>
    ''' Report creation is left entirely to the design UI, which uses the ReportFolder set during
    ''' Load.
    ''' </summary>
    Private Sub ToolStripButton_Report_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton_Report.Click
        'create report
        DesignUI.ShowReport()
    End Sub

    Private Sub ToolStripButtonLoads_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonLoads.Click


        If License = True Then
            DesignUI.ShowLoadForm()
        Else
            Dim oForm As New JalmeTra.MessageForm
            ' The message form is made an owned form of oMainform, so oMainform must be assigned
            ' before this button is clicked.
            oMainform.AddOwnedForm(oForm)
            oForm.Message = oLanguage.GiveLine(963)
            CType(oForm, Form).ShowDialog()
        End If
    End Sub


    ''' <summary>
    ''' Assigned by the host; invoking it while unset raises a NullReferenceException.
    ''' </summary>
    Public ShowMainMenu As MainMenuDelegate
    Delegate Sub MainMenuDelegate()

    Private Sub ToolStripButtonMainMenu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonMainMenu.Click
        ' Hands control back to the host, which decides what the main menu does.
        ShowMainMenu.Invoke()
    End Sub

    ''' <summary>
    ''' Assigned by the host and called with the module to close, so one handler can serve several
    ''' modules.
    ''' </summary>
    Public CloseModule As CloseModuleDelegate
    Delegate Sub CloseModuleDelegate(ByVal oControl As Object)

    Private Sub ToolStripButtonClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonClose.Click
        ' Passes this instance so the host knows which module to remove.
        CloseModule.Invoke(Me)
    End Sub

    ''' <summary>
    ''' Owner for the message forms this control opens.
    ''' </summary>
    Public oMainform As Form

    ''' <summary>
    ''' Called by the host before the module is closed or hidden: hides the design form's dialogs.
    ''' </summary>
    Public Sub CloseDialogs()
        ' Only forwards the call; the design UI decides which of its dialogs to hide.
        DesignUI.CloseDialogs()
    End Sub

End Class
