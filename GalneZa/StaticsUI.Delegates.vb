' Declares nine delegate types nested in this user control: six take no arguments, one takes an
' Object and two take a Boolean, so methods with matching signatures can be referenced and invoked
' through them.
Partial Class StaticsUI
    Inherits System.Windows.Forms.UserControl

    Public Delegate Sub BeginSnapDelegate()
    Public Delegate Sub CloseModuleDelegate(ByVal oControl As Object)
    Public Delegate Sub MainMenuDelegate()
    Public Delegate Sub RefreshResultsTabDelegate()
    Public Delegate Sub RefreshViewDelegate()
    Public Delegate Sub SaveModelDelegate()
    Public Delegate Sub SetResultsAvailabilityDelegate(ByVal bstate As Boolean)
    Public Delegate Sub UpdateModelDelegate(ByVal bstate As Boolean)
    Public Delegate Sub ZoomContentsDelegate()

End Class
