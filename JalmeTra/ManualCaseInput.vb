''' <summary>
''' Dialog that lists a project's load cases in a combo box and shows the psi factors of the chosen
''' one. The caller sets LoadCaseCollection and oLanguage before the form loads, since the Load
''' handler reads both. A selection maps back to its case by list index. Add and Cancel record the
''' outcome in Cancelled, then close the active form.
''' </summary>
Public Class ManualCaseInput

#Region "Private Variables"
    ''' <summary>
    ''' Starts True, so closing the dialog any way other than Add reads as cancelled.
    ''' </summary>
    Private _bCancelled As Boolean = True
    Private _colLoadCaseCollection As New List(Of clsLoadCase)
    Private _oLanguage As LanguageDataBase
#End Region

#Region "Properties"
    Public Property Cancelled As Boolean
        Get
            Return _bCancelled
        End Get
        Set(ByVal value As Boolean)
            _bCancelled = value
        End Set
    End Property

    Private Sub Button_Add_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Add.Click
        _bCancelled = False
        Form.ActiveForm.Close()
    End Sub

    Private Sub Button_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Cancel.Click
        _bCancelled = True
        Form.ActiveForm.Close()
    End Sub

    ''' <summary>
    ''' Holds the list of load cases for the project
    ''' </summary>
    Public Property LoadCaseCollection As List(Of clsLoadCase)
        Get
            Return _colLoadCaseCollection
        End Get
        Set(ByVal value As List(Of clsLoadCase))
            _colLoadCaseCollection = value
        End Set
    End Property

    Public Property oLanguage As LanguageDataBase
        Get
            Return _oLanguage
        End Get
        Set(ByVal value As LanguageDataBase)
            _oLanguage = value
        End Set
    End Property
#End Region

#Region "Private Functions"
    Private Sub UpdateLanguage()
        ' Each caption comes from a numbered line of the language database, so oLanguage must be
        ' set before Load.
        Me.Text = oLanguage.GiveLine(769)
        GroupBox_GeneralData.Text = oLanguage.GiveLine(770)
        Label_Name.Text = oLanguage.GiveLine(771)
        Label_Number.Text = oLanguage.GiveLine(772)
        Description_label.Text = oLanguage.GiveLine(773)
        GroupBox_ReductionFactors.Text = oLanguage.GiveLine(774)
        Label_DefineAccordingTo.Text = oLanguage.GiveLine(775)
    End Sub

#End Region

#Region "Event Handlers"

    Private Sub ManualCaseInput_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' The upper bound Count - 1 gives one slot per case, and an empty collection yields an
        ' empty array.
        Dim sLoadCaseNames(LoadCaseCollection.Count - 1) As String
        Dim i As Integer = 0
        For Each oLoadCase As clsLoadCase In LoadCaseCollection
            sLoadCaseNames(i) = LoadCaseCollection(i).Name
            i = i + 1
        Next
        ' Binding the names can select the first entry and fire SelectedIndexChanged, which fills
        ' the psi boxes.
        ComboBox_PsiTry.DataSource = sLoadCaseNames

        UpdateLanguage()
    End Sub

    Private Sub ComboBox_PsiTry_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox_PsiTry.SelectedIndexChanged
        ' The combo position equals the list position because the names were copied in collection
        ' order.
        TextBoxPsi0.Text = LoadCaseCollection(ComboBox_PsiTry.SelectedIndex).Psi0
        TextBox_Psi1.Text = LoadCaseCollection(ComboBox_PsiTry.SelectedIndex).Psi1
        TextBox_Psi2.Text = LoadCaseCollection(ComboBox_PsiTry.SelectedIndex).Psi2
    End Sub

#End Region


End Class
