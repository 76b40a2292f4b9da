''' <summary>
''' Closes whichever form is currently active when the Add button is clicked.
''' </summary>
Public Class ManualCombinationInput

    Private Sub Button_Add_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Add.Click
        Form.ActiveForm.Close()
    End Sub
End Class
