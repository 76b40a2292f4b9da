''' <summary>
''' Shows one HTML report page, the file or address set in HTMLFile, in a WebBrowser that fills the
''' control (frmReport, frmReportTool, DesignModuleReport).
''' </summary>
Public Class ReportControl
    Inherits UserControl

    Friend WithEvents WebBrowser_Report As WebBrowser

    Public Sub New()
        WebBrowser_Report = New WebBrowser
        WebBrowser_Report.Dock = DockStyle.Fill
        WebBrowser_Report.Name = "WebBrowser_Report"
        Me.Controls.Add(WebBrowser_Report)
    End Sub

    Private _sHTMLFile As String = ""
    ''' <summary>
    ''' Setting a local path or an address shows that page; an empty value shows nothing new.
    ''' </summary>
    Public Property HTMLFile() As String
        Get
            Return _sHTMLFile
        End Get
        Set(ByVal value As String)
            _sHTMLFile = value
            If String.IsNullOrEmpty(value) Then Exit Property
            WebBrowser_Report.Navigate(value)
        End Set
    End Property

End Class
