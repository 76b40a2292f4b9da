' Fills a grid with one read-only row per load case in DesignCode.LoadCases, then applies
' localized text from oLanguage. Both public fields must be set before the form loads, since the
' Load handler uses them without checking. Each row shows the case number and name as its header,
' followed by the description and three psi factors.
Imports JalmeTra

Public Class frmCases
    Public DesignCode As DesignCode
    Public oLanguage As JalmeTra.LanguageDataBase

    Private Sub UpdateLanguage()
        Me.Text = oLanguage.GiveLine(751)

        Description.HeaderText = oLanguage.GiveLine(758)
    End Sub

    ''' <summary>
    ''' Cells are matched to the grid's columns by position: description, psi0, psi1, psi2. Any
    ''' factor of -1 or lower shows as an empty cell, so nPsi1 = -1 gives "" while 0.7 shows 0.7.
    ''' </summary>
    Private Sub CreateFactorRow(szRowHeader As String, szDescription As String, nPsi0 As Single, nPsi1 As Single, nPsi2 As Single)
        Dim oCell As DataGridViewCell = New DataGridViewTextBoxCell()
        Dim oRow As New DataGridViewRow()

        oRow.HeaderCell.Value = szRowHeader

        'Add the cells
        oCell = New DataGridViewTextBoxCell()
        oRow.Cells.Add(oCell)
        oCell.Value = szDescription
        oCell.ReadOnly = True

        oCell = New DataGridViewTextBoxCell()
        oRow.Cells.Add(oCell)
        If nPsi0 > -1 Then
            oCell.Value = nPsi0
            oCell.ReadOnly = True
        Else
            oCell.Value = ""
            oCell.ReadOnly = True
            oCell.Selected = False
        End If

        oCell = New DataGridViewTextBoxCell()
        oRow.Cells.Add(oCell)
        If nPsi1 > -1 Then
            oCell.Value = nPsi1
            oCell.ReadOnly = True
        Else
            oCell.Value = ""
            oCell.ReadOnly = True
            oCell.Selected = False
        End If

        oCell = New DataGridViewTextBoxCell()
        oRow.Cells.Add(oCell)
        If nPsi2 > -1 Then
            oCell.Value = nPsi2
            oCell.ReadOnly = True
        Else
            oCell.Value = ""
            oCell.ReadOnly = True
            oCell.Selected = False
        End If


        'Finally add the row
        DataGridViewCases.Rows.Add(oRow)
    End Sub

    Public Sub AddAutomaticCases()
        ' Clearing first means a repeated call rebuilds the list instead of appending duplicates.
        DataGridViewCases.Rows.Clear()

        'Add all the load cases
        For Each oLoadCase As clsLoadCase In DesignCode.LoadCases
            CreateFactorRow(oLoadCase.Nr & ": " & oLoadCase.Name, oLoadCase.Description, CSng(oLoadCase.Psi0), CSng(oLoadCase.Psi1), CSng(oLoadCase.Psi2))
        Next

        DataGridViewCases.RowHeadersWidth = 150
    End Sub

    Private Sub CasesTool_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Rows are built before the localized texts are applied.
        AddAutomaticCases()
        UpdateLanguage()
    End Sub

End Class
