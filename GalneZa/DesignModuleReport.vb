''' <summary>
''' On load, docks a report control across the whole form and gives it the form's HTML address.
''' </summary>
Public Class DesignModuleReport

    Public oReportControl As New ReportControl
    Public HTMLFile As String = "http://www.vendor.example"

    Private Sub DesignModuleReport_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.Controls.Add(oReportControl)
        oReportControl.Dock = DockStyle.Fill
        ' Copied only once at load, so set HTMLFile before the form loads; later changes won't
        ' reach the control.
        oReportControl.HTMLFile = HTMLFile
    End Sub
End Class
