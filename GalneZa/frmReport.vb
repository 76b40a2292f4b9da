''' <summary>
''' Report window: set HTMLFile before showing the form, because Load passes it to ReportControl1
''' only once.
''' </summary>
Public Class frmReport

    Private _sHTMLFile As String = ""

    Public Property HTMLFile() As String
        Get
            Return _sHTMLFile
        End Get
        Set(ByVal value As String)
            _sHTMLFile = value
        End Set
    End Property

    Private Sub frmReport_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ReportControl1.HTMLFile = _sHTMLFile
    End Sub
End Class
