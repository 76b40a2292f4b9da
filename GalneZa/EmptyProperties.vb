''' <summary>
''' Sets four label captions from oLanguage lines, so oLanguage must be assigned before
''' UpdateLanguage is called.
''' </summary>
Public Class EmptyProperties

    Public oLanguage As JalmeTra.LanguageDataBase

    Sub UpdateLanguage()

        Label_ObjectProperties.Text = oLanguage.GiveLine(17)
        Label_NothingSelected.Text = oLanguage.GiveLine(19)
        Label_DifferentTypesSelected.Text = oLanguage.GiveLine(20)
        Label_3DView.Text = oLanguage.GiveLine(21)

    End Sub


End Class
