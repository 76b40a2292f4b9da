''' <summary>
''' Shows the design code's load combinations as a read-only grid once the form loads. The window
''' title comes from the language table, then the grid is rebuilt: one combination-type column plus
''' one column per load case flagged in use, and one row per combination headed "Nr: Name". Both
''' DesignCode and oLanguage must be set before the form is shown.
''' </summary>
Public Class frmCombinations
    Public DesignCode As JalmeTra.DesignCode
    Public Property oLanguage As JalmeTra.LanguageDataBase

    Private Sub frmCombinations_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        UpdateLanguage()
        AddLoadCombinationsToDataGrid()
    End Sub


    Private Sub AddLoadCombinationsToDataGrid()

        DataGridViewCombinations.Rows.Clear()
        DataGridViewCombinations.Columns.Clear()

        ' Columns go in first, because each row's cells must match this column order.
        AddColumnsToDataGrid()

        For Each oLoadCombi As JalmeTra.clsLoadCombination In DesignCode.LoadCombinations
            Dim scale As New Size(30, 20)
            Dim currentRow As New System.Windows.Forms.DataGridViewRow
            currentRow.HeaderCell.Value = oLoadCombi.Nr & ": " & oLoadCombi.Name
            currentRow.Resizable = System.Windows.Forms.DataGridViewTriState.True

            Dim SoiTextBox As New System.Windows.Forms.DataGridViewTextBoxCell
            SoiTextBox.Value = oLoadCombi.CombinationType.ToString
            currentRow.Cells.Add(SoiTextBox)

            ' iRow is the load case index. Factor i is kept only when LoadsInUse(i) is true, so
            ' flags True, False, True show factors 0 and 2 under the second and third columns.
            Dim iRow As Integer = 0
            For Each oLoadFactor As JalmeTra.clsLoadCaseFactor In oLoadCombi.LoadCaseFactors
                If DesignCode.LoadsInUse(iRow) = True Then
                    Dim FactorTextBox As New System.Windows.Forms.DataGridViewTextBoxCell
                    ' N2 gives two decimals, so a factor of 1.5 shows as "1.50" in the current
                    ' culture.
                    FactorTextBox.Value = String.Format("{0:N2}", oLoadFactor.Factor)
                    currentRow.Cells.Add(FactorTextBox)
                End If
                iRow += 1
            Next
            DataGridViewCombinations.Rows.Add(currentRow)
        Next

        DataGridViewCombinations.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.AutoSizeToAllHeaders

    End Sub

    Private Sub UpdateLanguage()
        Me.Text = oLanguage.GiveLine(788)
    End Sub


    Private Sub AddColumnsToDataGrid()

        DataGridViewCombinations.Columns.Add(oLanguage.GiveLine(758), oLanguage.GiveLine(758))
        DataGridViewCombinations.Columns.Item(0).HeaderText = oLanguage.GiveLine(758)

        ' Uses the same in-use filter as the factor loop, so column headers and factor cells stay
        ' aligned.
        Dim iRow As Integer = 0
        For Each iValue As Boolean In DesignCode.LoadsInUse
            If iValue = True Then
                Dim sText As String = DesignCode.LoadCases(iRow).Name
                DataGridViewCombinations.Columns.Add(sText, sText)
            End If
            iRow += 1
        Next

    End Sub
End Class
