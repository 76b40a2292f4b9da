' Shows a message in a dialog titled with the application's product name; the OK button sets
' DialogResult.OK before closing it.
Imports System.Windows.Forms

Public Class MessageForm

    ''' <summary>
    ''' The property is write-only, so the text can be set before the form is shown but cannot be
    ''' read back.
    ''' </summary>
    Public WriteOnly Property Message() As String
        Set(ByVal value As String)
            TextBox_Message.Text = value
        End Set
    End Property

#Region " ErrorFormEventss "
    Private Sub ErrorForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = My.Application.Info.ProductName
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAction.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub
#End Region
End Class
