''' <summary>
''' Lets the user choose plastic or elastic theory for a JalmeTra.clsUISteelMember through two radio
''' buttons and pushes each choice back into the model. UpdateControl copies the object's
''' UsePlasticTheory flag onto the buttons. The CheckedChanged handlers write the flag back and call
''' UpdateModel, which refreshes UIControl and reruns the analysis on DesignControl. The shared
''' AllowModelUpdate flag gates this path, so UIObject, UIControl and DesignControl need to be set
''' before it is enabled.
''' </summary>
Public Class SteelMemberDesignParameters

    Private _oUIControl As StaticsUI

    Public Sub New(oUIObject As JalmeTra.clsUISteelMember)
        InitializeComponent()
        _oUIObject = oUIObject
    End Sub

    Public Sub New()
        InitializeComponent()
    End Sub


    Public Property UIControl() As StaticsUI
        Get
            Return _oUIControl
        End Get

        Set(ByVal value As StaticsUI)
            _oUIControl = value
        End Set
    End Property

    Private _oUIObject As JalmeTra.clsUISteelMember

    Public Property UIObject() As JalmeTra.clsUISteelMember
        Get
            Return _oUIObject
        End Get
        Set(ByVal value As JalmeTra.clsUISteelMember)
            _oUIObject = value
        End Set
    End Property

    Private _bAllowModelUpdate As Boolean = False

    Public Property AllowModelUpdate() As Boolean
        Get
            Return _bAllowModelUpdate
        End Get
        Set(ByVal value As Boolean)
            _bAllowModelUpdate = value
        End Set
    End Property

    Private _oDesignControl As SteelMemberDesignControl

    Public Property DesignControl() As SteelMemberDesignControl
        Get
            Return _oDesignControl
        End Get
        Set(ByVal value As SteelMemberDesignControl)
            _oDesignControl = value
        End Set
    End Property


    Private Sub UpdateModel()

        ' While the buttons are being synchronized this returns early, so programmatic changes do
        ' not trigger a reanalysis.
        If Not _bAllowModelUpdate Then Exit Sub

        UIControl.UpdateLightMode(_oUIObject)

        _oDesignControl.AnalyzeSteelMember(False)

    End Sub


    Public Sub UpdateLanguage()

        ' Captions are read from UIControl.oLanguage, so UIControl must be assigned before this is
        ' called.
        GroupBox_SteelModel.Text = UIControl.oLanguage.GiveLine(375)
        RadioButton_Plastic.Text = UIControl.oLanguage.GiveLine(358)
        RadioButton_Elastic.Text = UIControl.oLanguage.GiveLine(362)

    End Sub

    Public Sub UpdateControl()
        ' Turned off first because setting Checked below raises CheckedChanged; otherwise the
        ' handlers would write the same value back and rerun the analysis.
        _bAllowModelUpdate = False

        If _oUIObject IsNot Nothing Then
            If _oUIObject.UsePlasticTheory Then
                RadioButton_Plastic.Checked = True
            Else
                RadioButton_Elastic.Checked = True
            End If

            ' Stays False when there is no object, so the handlers never write to a Nothing
            ' UIObject.
            AllowModelUpdate = True
        End If
    End Sub

    Private Sub RadioButton_Plastic_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton_Plastic.CheckedChanged

        ' Switching buttons raises CheckedChanged on both, and the Checked test lets only the
        ' newly selected one act, so each switch analyzes once.
        If AllowModelUpdate = True AndAlso RadioButton_Plastic.Checked Then
            _oUIObject.UsePlasticTheory = True
            UpdateModel()
        End If

    End Sub

    Private Sub RadioButton_Elastic_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton_Elastic.CheckedChanged

        If AllowModelUpdate = True AndAlso RadioButton_Elastic.Checked Then
            _oUIObject.UsePlasticTheory = False
            UpdateModel()
        End If


    End Sub

End Class
