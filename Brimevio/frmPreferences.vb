''' <summary>
''' A preferences dialog that shows and edits settings held by the main form's language and
''' design-code objects. On load it fills every caption and combo box from the language database,
''' then selects the entries that match the current settings. Each change handler writes the chosen
''' value back and asks the main form to refresh its language or code data. AllowUpdate is cleared
''' while the form fills its own controls, so selections made by code are not written back.
''' oMainForm must be assigned before the form loads, because every method reads through it.
''' </summary>
Public Class frmPreferences
    Public oMainForm As frmMain
    ''' <summary>
    ''' Guard flag: the change handlers push values to the main form only while this is True.
    ''' </summary>
    Private AllowUpdate As Boolean = True
    ''' <summary>
    ''' Captions are looked up by line number in the language database, and then each combo box is
    ''' rebuilt. Rebuilding sets SelectedIndex, which raises the change events, so callers clear
    ''' AllowUpdate first.
    ''' </summary>
    Private Sub UpdateLanguage()
        Me.Text = oMainForm.oLanguage.GiveLine(938)
        GroupBox_Statics.Text = oMainForm.oLanguage.GiveLine(940)
        Label_AnalysisType.Text = oMainForm.oLanguage.GiveLine(941)
        CheckBox_UseWeakSprings.Text = oMainForm.oLanguage.GiveLine(943)
        Label_GeometryTolerance.Text = oMainForm.oLanguage.GiveLine(944)
        GroupBox_DesignCode.Text = oMainForm.oLanguage.GiveLine(945)
        Label_Code.Text = oMainForm.oLanguage.GiveLine(946)

        GroupBox_DesignCode.Text = oMainForm.oLanguage.GiveLine(945)
        Label_Code.Text = oMainForm.oLanguage.GiveLine(946)
        LabelReliabilityClass.Text = oMainForm.oLanguage.GiveLine(953)
        LabelAnnex.Text = oMainForm.oLanguage.GiveLine(950)

        GroupBox_Language.Text = oMainForm.oLanguage.GiveLine(980)
        Label_ReportLanguage.Text = oMainForm.oLanguage.GiveLine(981)
        Label_UILanguage.Text = oMainForm.oLanguage.GiveLine(982)

        UpdateComboBox_ReportLanguages()
        UpdateComboBox_UILanguages()
        UpdateComboBox_AnalysisType()
        UpdateCombobox_Codes()
        UpdateComboboxReliabilityClasses()
        UpdateComboboxNationalAnnex()
    End Sub
    Private Sub UpdateComboboxNationalAnnex()
        ComboBoxNationalAnnex.Items.Clear()
        For Each oName In oMainForm.oDesignCode.NationalAnnexNames
            ComboBoxNationalAnnex.Items.Add(oMainForm.oLanguage.GiveLine(oName))
        Next
        ' The enum value is used directly as the list index, so the order of NationalAnnexNames
        ' must match the enum's numbering. For example, an annex valued 2 selects the third item.
        ComboBoxNationalAnnex.SelectedIndex = oMainForm.oDesignCode.NationalAnnex
    End Sub
    Private Sub UpdateComboboxReliabilityClasses()
        ComboBoxReliabilityClass.Items.Clear()
        ' Reliability classes are shown as the raw enum names, not translated text, and the enum
        ' value is used as the index.
        For Each oName In [Enum].GetNames(GetType(JalmeTra.DesignCode.ReliabilityClasses))
            ComboBoxReliabilityClass.Items.Add(oName)
        Next
        ComboBoxReliabilityClass.SelectedIndex = oMainForm.oDesignCode.ReliabilityClass
    End Sub
    Private Sub frmPreferences_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Cleared so that the selections made while filling the controls do not call
        ' UpdateCodeData.
        AllowUpdate = False
        UpdateLanguage()

        ''INSERTED TO ENABLE WEAK SPRINGS TO BE USED
        CheckBox_UseWeakSprings.Checked = oMainForm.oDesignCode.UseWeakSprings
        ' The stored tolerance is scaled by 1000 and must exactly equal one of the listed values.
        ' For example, 0.005 gives 5 and selects index 3. Any other value, including a
        ' floating-point result that is not exact, leaves the selection unchanged.
        Select Case oMainForm.oDesignCode.GeometryTolerance * 1000
            Case 0.5
                ComboBox_tolerance.SelectedIndex = 0
            Case 1
                ComboBox_tolerance.SelectedIndex = 1
            Case 2
                ComboBox_tolerance.SelectedIndex = 2
            Case 5
                ComboBox_tolerance.SelectedIndex = 3
            Case 10
                ComboBox_tolerance.SelectedIndex = 4
            Case 15
                ComboBox_tolerance.SelectedIndex = 5
            Case 20
                ComboBox_tolerance.SelectedIndex = 6
            Case 30
                ComboBox_tolerance.SelectedIndex = 7
            Case 50
                ComboBox_tolerance.SelectedIndex = 8
            Case 100
                ComboBox_tolerance.SelectedIndex = 9
            Case 150
                ComboBox_tolerance.SelectedIndex = 10
            Case 200
                ComboBox_tolerance.SelectedIndex = 11
        End Select

        AllowUpdate = True
    End Sub
    Public Sub UpdateComboBox_ReportLanguages()
        ComboBox_ReportLanguages.Items.Clear()
        ' Each element is a line number cast to Integer and shown as its translated text. The
        ' selected index comes from the ReportLanguage enum, so the list order must match the
        ' enum.
        For Each oElement In oMainForm.oLanguage.ReportLanguages
            ComboBox_ReportLanguages.Items.Add(oMainForm.oLanguage.GiveLine(CInt(oElement)))
        Next
        ComboBox_ReportLanguages.SelectedIndex = oMainForm.oLanguage.ReportLanguage
    End Sub
    Public Sub UpdateComboBox_UILanguages()
        ComboBox_UILanguage.Items.Clear()
        For Each oElement In oMainForm.oLanguage.UILanguages
            ComboBox_UILanguage.Items.Add(oMainForm.oLanguage.GiveLine(CInt(oElement)))
        Next
        ComboBox_UILanguage.SelectedIndex = oMainForm.oLanguage.LanguageUI
    End Sub
    Public Sub UpdateComboBox_AnalysisType()
        ComboBox_AnalysisType.Items.Clear()

        ' Only one analysis type is offered, so index 0 is always selected.
        Dim sLinearStatic As String = oMainForm.oLanguage.GiveLine(942)
        ComboBox_AnalysisType.Items.Add(sLinearStatic)
        ComboBox_AnalysisType.SelectedIndex = 0

    End Sub
    Public Sub UpdateCombobox_Codes()
        ComboBox_Codes.Items.Clear()

        ' As with the analysis type, a single design code is listed and preselected.
        Dim sCode As String = oMainForm.oLanguage.GiveLine(947)
        ComboBox_Codes.Items.Add(sCode)
        ComboBox_Codes.SelectedIndex = 0

    End Sub


    Private Sub ComboBox_UILanguage_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox_UILanguage.SelectedIndexChanged
        If AllowUpdate Then
            ' The combo index is cast straight to the UI language enum, and the string array is
            ' re-initialised before any text is read again.
            oMainForm.oLanguage.LanguageUI = CType(ComboBox_UILanguage.SelectedIndex, JalmeTra.LanguageDataBase.LanguageSelectionUI)
            oMainForm.oLanguage.InitializeArray()
            ' The guard is turned off during relabelling, so the rebuilt combo boxes do not
            ' re-enter these handlers.
            AllowUpdate = False
            UpdateLanguage()
            AllowUpdate = True
            oMainForm.UpdateLanguage()
        End If
    End Sub
    Private Sub ComboBox_ReportLanguages_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox_ReportLanguages.SelectedIndexChanged
        If AllowUpdate Then
            ' The report language does not affect this form's captions, so only the main form is
            ' refreshed.
            oMainForm.oLanguage.ReportLanguage = CType(ComboBox_ReportLanguages.SelectedIndex, JalmeTra.LanguageDataBase.LanguageSelectionReport)
            oMainForm.UpdateLanguage()
        End If
    End Sub

    Private Sub ComboBox_AnalysisType_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox_AnalysisType.SelectedIndexChanged

    End Sub

    Private Sub CheckBox_UseWeakSprings_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox_UseWeakSprings.CheckedChanged
        If AllowUpdate Then
            oMainForm.oDesignCode.UseWeakSprings = CheckBox_UseWeakSprings.Checked
            oMainForm.UpdateCodeData()
        End If

    End Sub

    Private Sub ComboBox_tolerance_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox_tolerance.SelectedIndexChanged
        If AllowUpdate Then
            ' The item text is parsed with the current culture and divided by 1000, the reverse of
            ' the mapping in Load. For example, "5" gives 0.005.
            oMainForm.oDesignCode.GeometryTolerance = CDbl(ComboBox_tolerance.Items(ComboBox_tolerance.SelectedIndex).ToString) / 1000.0
            oMainForm.UpdateCodeData()
        End If

    End Sub

    Private Sub ComboBoxNationalAnnex_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBoxNationalAnnex.SelectedIndexChanged
        If AllowUpdate Then
            oMainForm.oDesignCode.NationalAnnex = CType(ComboBoxNationalAnnex.SelectedIndex, JalmeTra.DesignCode.NationalAnnexes)
            oMainForm.UpdateCodeData()
        End If

        ' This part runs whatever the value of AllowUpdate, so it also applies when the annex list
        ' is filled during load. Finland disables the reliability class, Sweden and Denmark enable
        ' it, and any other annex leaves it as it was.
        If oMainForm.oDesignCode.NationalAnnex = JalmeTra.DesignCode.NationalAnnexes.Finland Then
            ComboBoxReliabilityClass.Enabled = False
        End If
        If oMainForm.oDesignCode.NationalAnnex = JalmeTra.DesignCode.NationalAnnexes.Sweden Then
            ComboBoxReliabilityClass.Enabled = True
        End If
        If oMainForm.oDesignCode.NationalAnnex = JalmeTra.DesignCode.NationalAnnexes.Denmark Then
            ComboBoxReliabilityClass.Enabled = True
        End If
    End Sub

    Private Sub ComboBoxReliabibityClass_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBoxReliabilityClass.SelectedIndexChanged
        If AllowUpdate Then
            ' The index is cast directly to the ReliabilityClasses enum, which matches the order
            ' filled from Enum.GetNames.
            oMainForm.oDesignCode.ReliabilityClass = CType(ComboBoxReliabilityClass.SelectedIndex, JalmeTra.DesignCode.ReliabilityClasses)
            oMainForm.UpdateCodeData()
        End If
    End Sub
End Class
