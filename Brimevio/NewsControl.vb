Imports JalmeTra

''' <summary>
''' Both delegates must be assigned by the host before use; the main menu button calls
''' ShowMainMenu.Invoke without checking for Nothing, so an unassigned delegate throws when clicked.
''' </summary>
Public Class NewsControl

    Public oLanguage As LanguageDataBase
    Public Delegate Sub MainMenuDelegate()
    Public ShowMainMenu As MainMenuDelegate
    Public Delegate Sub CloseModuleDelegate(ByVal oControl As Object)
    Public CloseModule As CloseModuleDelegate
    Public oMainform As Form

#Region " Event "

    Private Sub ToolStripButtonMainMenu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonMainMenu.Click
        ShowMainMenu.Invoke()
    End Sub

    Private Sub ToolStripButtonClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonClose.Click
    End Sub

#End Region

    Private Sub NewsControl_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        UpdateLanguage()
    End Sub

    ''' <summary>
    ''' Reads captions 480 and 481 from oLanguage, which must be set before Load fires; being
    ''' public, it can be called again to relabel the buttons after a language change.
    ''' </summary>
    Public Sub UpdateLanguage()
        ToolStripButtonMainMenu.Text = oLanguage.GiveLine(480)
        ToolStripButtonClose.Text = oLanguage.GiveLine(481)
    End Sub

End Class
