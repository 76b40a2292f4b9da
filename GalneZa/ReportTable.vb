Public Class ReportTable

    ' Observables
    Private _BeamColumns As New List(Of String)
    Private _oUIControl As StaticsUI
    Private _Reports As New Dictionary(Of String, String)
    Private _SelectedReport As String = ""
    Private _SimpleBeams As New List(Of String)
    Private _FullBeams As New List(Of String)
    Private _bLicense As Boolean = False

    ' Events
    Public SelectBeamFunction As SelectBeamDelegate = Nothing
    Public SelectReportFunction As SelectReportDelegate = Nothing
    Public SelectMultipleReportsFunction As SelectMultipleReportsDelegate = Nothing

    ' Properties
    Public Property BeamColumns()
        Get
            Return _BeamColumns
        End Get
        Set(value)
            _BeamColumns = value
        End Set
    End Property
    Public Property oUIControl As StaticsUI
        Get
            Return _oUIControl
        End Get
        Set(value As StaticsUI)
            _oUIControl = value
        End Set
    End Property
    Public Property Reports()
        Get
            Return _Reports
        End Get
        Set(value)
            _Reports = value
        End Set
    End Property
    Public Property SelectedReport()
        Get
            Return _SelectedReport
        End Get
        Set(value)
            _SelectedReport = value
        End Set
    End Property

    ' Simple and full beam properties
    Public Property SimpleBeams()
        Get
            Return _SimpleBeams
        End Get
        Set(value)
            _SimpleBeams = value
        End Set
    End Property
    Public Property FullBeams()
        Get
            Return _FullBeams
        End Get
        Set(value)
            _FullBeams = value
        End Set
    End Property

    ' License property
    Public Property License As Boolean
        Get
            Return _bLicense
        End Get
        Set(value As Boolean)
            _bLicense = value
        End Set
    End Property

    ''' <summary>
    ''' oUIControl must be assigned before the control loads, or UpdateLanguage throws on the
    ''' language lookup.
    ''' </summary>
    Private Sub ReportTable_Load(sender As Object, e As EventArgs) Handles Me.Load

        ' Update language
        UpdateLanguage()

    End Sub

    ''' <summary>
    ''' Call this once, after oUIControl and License are set and before AddBeam. The licence state
    ''' is read only here, when the columns are built, so setting License later does not re-enable
    ''' columns.
    ''' </summary>
    Public Sub Format()

        ' Format the columns in the datagrid
        LoadBeamColumns()

    End Sub

    ''' <summary>
    ''' The licence state is read only while the rows are built, so License must be set before this
    ''' call.
    ''' </summary>
    Public Sub LoadGeneralReports()

        ' Add general reports
        _Reports.Add("Statics", "")
        ' Dictionary.Add throws on a duplicate key, so a second call to LoadGeneralReports raises
        ' an ArgumentException.
        _Reports.Add("Summary", "")
        _Reports.Add("Material list", "")

        ' Load all reports into first dgv
        For Each Report As String In _Reports.Keys

            ' Prepare elements
            Dim Row As New DataGridViewRow
            Dim CellReport As New DataGridViewTextBoxCell
            Dim CellSelect As New dgvCheckBoxCell
            CellReport.Value = Report
            CellSelect.Value = False
            Row.Cells.Add(CellReport)
            Row.Cells.Add(CellSelect)

            ' Add to table
            DataGridView_General.Rows.Add(Row)

            ' Disable (font and add message)
            If License = False Then

                ' Disable gray text
                DisableRow("Summary")
                DisableRow("Material list")
                DisableRow("Loads")
                DisableRow("Supports")
                DisableRow("Displacements")

            End If

        Next

    End Sub

    Private Sub LoadBeamColumns()

        ' Generate columns
        Dim TextBeam As String = oUIControl.oLanguage.GiveLine(919)
        Dim TextRatio As String = oUIControl.oLanguage.GiveLine(920)
        Dim TextStatics As String = oUIControl.oLanguage.GiveLine(921)
        Dim TextSimple As String = oUIControl.oLanguage.GiveLine(922)
        Dim TextFull As String = oUIControl.oLanguage.GiveLine(923)

        ' Insert columns
        _BeamColumns.Add("Beam")
        _BeamColumns.Add("Ratio")
        _BeamColumns.Add("Statics")
        _BeamColumns.Add("Simple")
        _BeamColumns.Add("Full")

        ' Insert (checkbox for stat and simp/full)
        For Each Column As String In _BeamColumns
            If Column = "Statics" Or Column = "Simple" Or Column = "Full" Then
                Dim CheckboxColumn As New DataGridViewCheckBoxColumn()
                ' The "Column_" prefix is what the header, width and click code look columns up
                ' by.
                CheckboxColumn.Name = "Column_" & Column
                CheckboxColumn.Width = 60
                CheckboxColumn.ReadOnly = False

                ' Add then to table
                DataGridView_Beams.Columns.Add(CheckboxColumn)
            Else
                ' Insert (text box for all other columns)
                Dim TextBoxColumn As New DataGridViewColumn(New DataGridViewTextBoxCell)
                TextBoxColumn.Name = "Column_" & Column
                TextBoxColumn.ReadOnly = True
                TextBoxColumn.SortMode = DataGridViewColumnSortMode.Automatic

                ' Add then to table
                DataGridView_Beams.Columns.Add(TextBoxColumn)
            End If
        Next

        ' Set Header text
        With DataGridView_Beams
            .Columns("Column_Statics").HeaderText = TextStatics
            .Columns("Column_Simple").HeaderText = TextSimple
            .Columns("Column_Full").HeaderText = TextFull
            .Columns("Column_Beam").HeaderText = TextBeam
            .Columns("Column_Ratio").HeaderText = TextRatio
        End With

        ' Adjust width
        With DataGridView_Beams
            ' Beam name column width is variable
            .Columns("Column_Beam").Width = 120
            .Columns("Column_Beam").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            .Columns("Column_Beam").MinimumWidth = 120

            ' Set ratio column width and format
            .Columns("Column_Ratio").Width = 50
            .Columns("Column_Ratio").CellTemplate.Style.Alignment = DataGridViewContentAlignment.MiddleRight ' Align right
        End With


        ' Disable (gray color and message)
        If License = False Then

            ' Deactivate Simple/Full columns
            DisableColumn("Column_Simple")
            DisableColumn("Column_Full")

            ' Hide the ratios column
            DataGridView_Beams.Columns("Column_Ratio").Visible = False

        End If

    End Sub

    ''' <summary>
    ''' Cells are added in the same order as the columns built in LoadBeamColumns: Beam, Ratio,
    ''' Statics, Simple, Full. Format must run first.
    ''' </summary>
    Public Sub AddBeam(BeamName As String, Ratio As Double)

        ' Add beam data into a row
        Dim CellNumber As New DataGridViewTextBoxCell
        Dim CellRatio As New DataGridViewTextBoxCell
        Dim CellStatics As New dgvCheckBoxCell
        Dim CellSimple As New dgvCheckBoxCell
        Dim CellFull As New dgvCheckBoxCell
        CellNumber.Value = BeamName
        ' The ratio is shown with two decimals in the current culture, e.g. 0.876 shows as 0.88,
        ' and it is stored as text.
        CellRatio.Value = String.Format("{0:0.00}", Ratio)
        CellStatics.Value = False
        CellSimple.Value = False
        CellFull.Value = False

        ' Add elements to row
        Dim Row As New DataGridViewRow
        Row.Cells.Add(CellNumber)
        Row.Cells.Add(CellRatio)
        Row.Cells.Add(CellStatics)
        Row.Cells.Add(CellSimple)
        Row.Cells.Add(CellFull)

        ' Add row to table
        DataGridView_Beams.Rows.Add(Row)

    End Sub

    Private Sub DataGridView_Beams_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView_Beams.CellClick

        ' When a cell is clicked deselect table_general
        DataGridView_General.ClearSelection()

        ' Grab information
        If e.RowIndex < 0 Then ' Clicked in header

        Else

            ' Only load reports if license allows it.
            If License = True OrElse (DataGridView_Beams.Columns(e.ColumnIndex).Name <> "Column_Full" And DataGridView_Beams.Columns(e.ColumnIndex).Name <> "Column_Simple") Then

                ' Save the selected report
                _SelectedReport = DataGridView_Beams.Item(0, e.RowIndex).Value()

                ' Call an event to pass value back to IComVBProject (via StructureUI)
                If DataGridView_Beams.Columns(e.ColumnIndex).Name = "Column_Full" And (DataGridView_Beams.Item(e.ColumnIndex, e.RowIndex).ReadOnly = False) Then
                    SelectBeamFunction.Invoke(_SelectedReport, "Full") ' Full Report
                ElseIf DataGridView_Beams.Columns(e.ColumnIndex).Name = "Column_Simple" And (DataGridView_Beams.Item(e.ColumnIndex, e.RowIndex).ReadOnly = False) Then
                    SelectBeamFunction.Invoke(_SelectedReport, "Simple") ' Simple Report
                Else
                    SelectBeamFunction.Invoke(_SelectedReport, "Statics") ' basic beam stats report

                End If
            End If


        End If

    End Sub

    Private Sub DataGridView_General_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView_General.CellClick

        ' When a cell is clicked deselect table_beams
        DataGridView_Beams.ClearSelection()

        ' Grab information
        If e.RowIndex < 0 Then ' Clicked in header

        Else
            ' Only load reports if license allows it.
            If License = True OrElse DataGridView_General.Item(1, e.RowIndex).ReadOnly = False Then

                ' Save the selected report
                _SelectedReport = DataGridView_General.Item(0, e.RowIndex).Value()

                ' Call an event to pass data back to IComVBProject (via StructureUI)
                SelectReportFunction.Invoke(_SelectedReport)

            End If
        End If

    End Sub

    ''' <summary>
    ''' Hidden columns count too. With the widths set in LoadBeamColumns this is 120 + 50 + 3 × 60 =
    ''' 350, until Fill resizes the Beam column.
    ''' </summary>
    Public Function GetTableWidth() As Integer

        ' Number to output
        Dim Width As Integer = 0

        ' Cycle through all columns
        For Each Column As DataGridViewColumn In DataGridView_Beams.Columns

            ' Add width
            Width = Width + Column.Width

        Next

        ' Output
        GetTableWidth = Width

    End Function

    ''' <summary>
    ''' Only row heights are summed; the header row is not included.
    ''' </summary>
    Public Function GetTableHeight() As Integer

        ' Number to output
        Dim Height As Integer = 0

        ' Cycle through all rows
        For Each Row As DataGridViewRow In DataGridView_Beams.Rows

            ' Add height
            Height = Height + Row.Height

        Next

        ' Output
        GetTableHeight = Height

    End Function

    Private Sub DataGridView_Beams_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView_Beams.CellContentClick

        ' If it's not the ratio or beam number
        If e.RowIndex <> -1 AndAlso DataGridView_Beams.Item(e.ColumnIndex, e.RowIndex).ReadOnly = False AndAlso (e.ColumnIndex = DataGridView_Beams.Columns("Column_Simple").Index Or e.ColumnIndex = DataGridView_Beams.Columns("Column_Full").Index Or e.ColumnIndex = DataGridView_Beams.Columns("Column_Statics").Index) Then

            ' Ignore invalid clicks
            If e.ColumnIndex < 0 Or e.RowIndex < 0 Then Exit Sub

            ' Create double check boxes
            Dim CellStatics As DataGridViewCheckBoxCell = DataGridView_Beams.Item(e.ColumnIndex, e.RowIndex)
            Dim CellOtherRadio As DataGridViewCheckBoxCell = Nothing

            ' If it's the first/second cell clicked, we have to kill the other checkbox if it exists too
            If e.ColumnIndex = DataGridView_Beams.Columns("Column_Simple").Index Then
                ' Simple and Full sit next to each other in this order, so the partner of a Simple
                ' cell is one column right and the partner of a Full cell is one column left.
                ' Reordering _BeamColumns breaks this.
                CellOtherRadio = DataGridView_Beams.Item(e.ColumnIndex + 1, e.RowIndex)
                DataGridView_Beams.Item(e.ColumnIndex + 1, e.RowIndex).Value = False
            ElseIf e.ColumnIndex = DataGridView_Beams.Columns("Column_Full").Index Then
                CellOtherRadio = DataGridView_Beams.Item(e.ColumnIndex - 1, e.RowIndex)
                DataGridView_Beams.Item(e.ColumnIndex - 1, e.RowIndex).Value = False
            ElseIf e.ColumnIndex = DataGridView_Beams.Columns("Column_Statics").Index Then

            Else
                Exit Sub
            End If


            ' Radio button conversion to checkbox manually
            If CellStatics.Value = False Then
                CellStatics.Value = True

                ' Kill the other checkbox
                If CellOtherRadio IsNot Nothing AndAlso CellOtherRadio.Value = True Then
                    CellOtherRadio.Value = False
                End If
            ElseIf CellStatics.Value = True Then
                CellStatics.Value = False
            End If

            ' For statics, kill the "all" option
            If e.ColumnIndex = DataGridView_Beams.Columns("Column_Statics").Index Then
                ' A beam row named exactly "All" acts as a master row. Its Statics state is copied
                ' to every other row, and the code then exits before the Simple/Full handling
                ' below.
                If DataGridView_Beams.Item(0, e.RowIndex).Value = "All" Then
                    For Each row As DataGridViewRow In DataGridView_Beams.Rows
                        If DataGridView_Beams.Item(0, row.Index).Value <> "All" Then
                            If CellStatics.Value = False Then
                                DataGridView_Beams.Item(e.ColumnIndex, row.Index).Value = False
                            Else
                                DataGridView_Beams.Item(e.ColumnIndex, row.Index).Value = True
                            End If
                        End If
                    Next
                    DataGridView_Beams.Update()

                    Exit Sub ' Exit since no other checboxes
                Else ' Kill the all option
                    ' Changing Statics on any single beam clears the Statics box of the "All" row.
                    For Each row As DataGridViewRow In DataGridView_Beams.Rows
                        If DataGridView_Beams.Item(0, row.Index).Value = "All" Then
                            DataGridView_Beams.Item(e.ColumnIndex, row.Index).Value = False
                        End If
                    Next
                End If
            End If

            ' If the beam itself (with &all), single click kills all checkboxes under it
            If DataGridView_Beams.Item(0, e.RowIndex).Value = "All" Then
                For Each row As DataGridViewRow In DataGridView_Beams.Rows
                    If DataGridView_Beams.Item(0, row.Index).Value <> "All" Then
                        If CellStatics.Value = False Then
                            DataGridView_Beams.Item(e.ColumnIndex, row.Index).Value = False
                        Else

                            ' Select the checkbox
                            DataGridView_Beams.Item(e.ColumnIndex, row.Index).Value = True

                            ' Kill the other radio button column
                            If DataGridView_Beams.Columns(e.ColumnIndex).Name = "Column_Simple" Then
                                For Each row_2 As DataGridViewRow In DataGridView_Beams.Rows '  NOTE: uses row_2 to prevent weird exit scenarios.
                                    If DataGridView_Beams.Item(0, row_2.Index).Value <> "All" Then
                                        DataGridView_Beams.Item(e.ColumnIndex + 1, row_2.Index).Value = False
                                    End If
                                Next
                            ElseIf DataGridView_Beams.Columns(e.ColumnIndex).Name = "Column_Full" Then
                                For Each row_2 As DataGridViewRow In DataGridView_Beams.Rows '  NOTE: uses row_2 to prevent weird exit scenarios.
                                    If DataGridView_Beams.Item(0, row_2.Index).Value <> "All" Then
                                        DataGridView_Beams.Item(e.ColumnIndex - 1, row_2.Index).Value = False
                                    End If
                                Next
                            End If
                        End If
                    End If
                Next

            End If

            ' Update the datagrid
            DataGridView_Beams.Update()

        End If

    End Sub

    Private Sub ReportTable_Resize(sender As Object, e As EventArgs) Handles Me.Resize

        ' Get the height/width of the control
        Dim TotalHeight As Integer = Me.Height - 36 ' remove the top bar and border
        Dim Width As Integer = Me.Width

        ' Set the widths
        GroupBox_General.Height = (TotalHeight - 30) / 2
        GroupBox_Design.Height = (TotalHeight - 30) / 2

        GroupBox_General.Width = Width - 12
        GroupBox_Design.Width = Width - 12

        ' Set the locations of the groupboxes
        GroupBox_General.Location = New Point(6, 6)
        ' Both boxes have the same height, so Design starts at 6 + 408 + 12 = 426 for an 882 tall
        ' control.
        GroupBox_Design.Location = New Point(6, GroupBox_General.Location.Y + GroupBox_Design.Height + 12)

        ' Set the size of the datagrids
        DataGridView_General.Height = GroupBox_General.Height - 24
        DataGridView_General.Width = GroupBox_General.Width - 12
        DataGridView_General.Location = New Point(6, 18)

        DataGridView_Beams.Height = GroupBox_Design.Height - 24
        DataGridView_Beams.Width = GroupBox_Design.Width - 12
        DataGridView_Beams.Location = New Point(6, 18)

    End Sub

    Public Sub DeselectRows()

        ' Remove all selections in each datagrid
        DataGridView_Beams.ClearSelection()
        DataGridView_General.ClearSelection()

    End Sub

    Public Sub EnableColumn(ColumnName As String)


    End Sub

    ''' <summary>
    ''' The name must be a checkbox column that exists. A missing name gives Nothing and then a
    ''' NullReferenceException; another column type fails the conversion. Read-only cells are what
    ''' the click handlers check.
    ''' </summary>
    Public Sub DisableColumn(ColumnName As String)

        ' Grab the checkbox column
        Dim Column As DataGridViewCheckBoxColumn = DataGridView_Beams.Columns(ColumnName)

        ' Set attributes
        Column.ReadOnly = True

        ' Update
        DataGridView_Beams.Update()

    End Sub

    Public Sub DisableRow(RowName As String)

        ' Find which row to disable
        For i = 1 To DataGridView_General.Rows.Count - 1
            ' Only disable certain cells.... hackish way. If statement must be first row always (used as name)
            If DataGridView_General.Item(0, i).Value = RowName Then
                ' First change color of font
                DataGridView_General.Item(0, i).Style.ForeColor = Color.Gray

                ' Then disable (no need to allow clicking)
                For j = 0 To DataGridView_General.Columns.Count - 1
                    DataGridView_General.Item(j, i).ReadOnly = True
                Next
            End If
        Next

    End Sub

    ''' <summary>
    ''' Forwarding the double click makes both clicks of a fast double click toggle the box, instead
    ''' of one being lost.
    ''' </summary>
    Private Sub DatagridView_Beams_DoubleClick(sender As Object, e As EventArgs) Handles DataGridView_Beams.CellContentDoubleClick

        ' Simple passes to another function, want stable with the cell content thing
        DataGridView_Beams_CellContentClick(sender, e)

    End Sub

    Private Sub Btn_ShowReports_Click(sender As Object, e As EventArgs)

        ' Build a list of which reports need to be opened
        Dim Reports As New ReportsToShow
        Reports.BeamReports = New Dictionary(Of String, List(Of String))
        Reports.GeneralReports = New List(Of String)


        ' Add all reports with check boxes for general tab
        For Each Row As DataGridViewRow In DataGridView_General.Rows
            If CType(Row.Cells("Column_Select"), DataGridViewCheckBoxCell).Value = True Then
                Reports.GeneralReports.Add(Row.Cells(0).Value) ' grab the text of the report
            End If
        Next

        ' Next, cycle through all beam columns
        For Each Row As DataGridViewRow In DataGridView_Beams.Rows
            ' First statics
            If Row.Cells("Column_Statics").Value = True Then

                ' Add to dictionary
                If Reports.BeamReports.ContainsKey(Row.Cells("Column_Beam").Value) Then
                    Reports.BeamReports(Row.Cells("Column_Beam").Value).Add("Statics")
                Else
                    Reports.BeamReports.Add(Row.Cells("Column_Beam").Value, New List(Of String))
                    Reports.BeamReports(Row.Cells("Column_Beam").Value).Add("Statics")
                End If

            End If

            ' Next simple/full
            If Row.Cells("Column_Simple").Value = True Then

                ' Add to dictionary
                If Reports.BeamReports.ContainsKey(Row.Cells("Column_Beam").Value) Then
                    Reports.BeamReports(Row.Cells("Column_Beam").Value).Add("Simple")
                Else
                    Reports.BeamReports.Add(Row.Cells("Column_Beam").Value, New List(Of String))
                    Reports.BeamReports(Row.Cells("Column_Beam").Value).Add("Simple")
                End If

            ElseIf Row.Cells("Column_Full").Value = True Then

                ' Add to dictionary
                If Reports.BeamReports.ContainsKey(Row.Cells("Column_Beam").Value) Then
                    Reports.BeamReports(Row.Cells("Column_Beam").Value).Add("Full")
                Else
                    Reports.BeamReports.Add(Row.Cells("Column_Beam").Value, New List(Of String))
                    Reports.BeamReports(Row.Cells("Column_Beam").Value).Add("Full")
                End If

            End If
        Next

        ' Send dictionary off
        SelectMultipleReportsFunction.Invoke(Reports)

    End Sub

    Private Sub UpdateLanguage()

        ' Call general initalize
        GroupBox_General.Text = oUIControl.oLanguage.GiveLine(912)
        Column_Reports.HeaderText = oUIControl.oLanguage.GiveLine(913)
        Column_Select.HeaderText = oUIControl.oLanguage.GiveLine(914)
        GroupBox_Design.Text = oUIControl.oLanguage.GiveLine(918)
    End Sub

    Public Delegate Sub SelectBeamDelegate(oObject As Object, Report As String)
    Public Delegate Sub SelectReportDelegate(oObject As Object)
    Public Delegate Sub SelectMultipleReportsDelegate(oObject As Object)

End Class
