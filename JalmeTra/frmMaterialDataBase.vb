' Runs a dialog where the user browses a text-based material library by category, inspects one
' material's parameters and a sketched stress-strain diagram, and hands the chosen material back
' to the caller. Before showing the form, the caller sets MaterialType and oLanguage, and may also
' set CurrentMaterial and SelectedMaterial. Load fills the captions, lists the names for the
' current category from Materials.txt and preselects one. Selecting a name loads that material
' into MaterialToModel, fills the property list and repaints the plot, which rebuilds the material
' from its name. Closing through OK or a double click clears Cancelled, and the caller then reads
' MaterialToModel and SelectedMaterial.
Imports System.Windows.Forms
Imports JalmeTra.clsMaterial
Imports BrimevioParser

Imports BrimevioFileIO.clsPaths

Partial Public Class frmMaterialDataBase
    Private Countries() As Integer = {572}
    ''' <summary>
    ''' Category whose section of the library is listed; its integer value doubles as the index in
    ''' ComboBox_Type.
    ''' </summary>
    Private _eMaterialType As MaterialTypes = MaterialTypes.Steel
    Private _oLanguage As LanguageDataBase
    ''' <summary>
    ''' Name of the material highlighted in the list; an empty string means nothing is selected, and
    ''' both closeform and the plot test for that.
    ''' </summary>
    Private _szSelectedMaterial As String = ""
    ''' <summary>
    ''' Starts as True, so a form closed any way other than closeform reports itself as cancelled.
    ''' </summary>
    Private _bCancelled As Boolean = True

    ''' <summary>
    ''' Material the caller already uses; closeform falls back to it when no library entry is
    ''' selected.
    ''' </summary>
    Private _oCurrentMaterial As clsMaterial
    ''' <summary>
    ''' Result of the dialog, replaced with a freshly read material on every list selection, so it
    ''' can hold a value even when Cancelled stays True.
    ''' </summary>
    Private _oMaterialToModel As clsMaterial
    ''' <summary>
    ''' While False, ComboBox_Type_SelectedIndexChanged ignores index changes, so filling or setting
    ''' the combo box from code does not reset the selection or reread the library.
    ''' </summary>
    Private _bAllowUpdate As Boolean = True
    Private Sub frmMaterialDataBase_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ' UpdateLanguage and the later SelectedIndex assignment both change ComboBox_Type; the
        ' guard keeps those changes from clearing SelectedMaterial before it is matched below.
        AllowUpdate = False
        UpdateLanguage()

        Readmaterials()
        ' The current-material box and the OK button are shown only when there is a fallback
        ' material; without one, only a double click can accept.
        If Not (CurrentMaterial Is Nothing) Then
            TextBox_CurrentMaterial.Text = CurrentMaterial.Name
            TextBox_CurrentMaterial.Visible = True
            Button_OK.Visible = True
            Label_CurrentMaterial.Visible = True

        Else
            Button_OK.Visible = False
            TextBox_CurrentMaterial.Visible = False
            Label_CurrentMaterial.Visible = False
        End If
        'Set Current material
        Dim nCount As Integer = 0
        Dim nSelectedMaterial As Integer = 0
        ' Finds the position of the preset name; with duplicates the last match wins, and if
        ' nothing matches, index 0 (the first material) is chosen.
        For Each item In ListBox_Materials.Items
            If item.ToString = _szSelectedMaterial Then
                nSelectedMaterial = nCount
            End If
            nCount += 1
        Next
        ' Setting the index raises ListBox_Materials_SelectedIndexChanged, which overwrites
        ' _szSelectedMaterial and loads MaterialToModel; the list must hold at least one item for
        ' index 0 to be valid.
        ListBox_Materials.SelectedIndex = nSelectedMaterial
        ' Relies on the combo box items being in the same order as the MaterialTypes values.
        ComboBox_Type.SelectedIndex = MaterialType
        AllowUpdate = True
    End Sub
    Public Property MaterialType() As MaterialTypes
        Get
            Return _eMaterialType
        End Get
        Set(ByVal value As MaterialTypes)
            _eMaterialType = value
        End Set
    End Property
    Public Property oLanguage() As LanguageDataBase
        Get
            Return _oLanguage
        End Get
        Set(ByVal value As LanguageDataBase)
            _oLanguage = value
        End Set
    End Property
    Public Property SelectedMaterial() As String
        Get
            Return _szSelectedMaterial
        End Get
        Set(ByVal value As String)
            _szSelectedMaterial = value
        End Set
    End Property
    Public Property Cancelled() As Boolean
        Get
            Return _bCancelled
        End Get
        Set(ByVal value As Boolean)
            _bCancelled = value
        End Set
    End Property
    Public Property CurrentMaterial() As clsMaterial
        Get
            Return _oCurrentMaterial
        End Get
        Set(ByVal value As clsMaterial)
            _oCurrentMaterial = value
        End Set
    End Property
    Public Property MaterialToModel() As clsMaterial
        Get
            Return _oMaterialToModel
        End Get
        Set(ByVal value As clsMaterial)
            _oMaterialToModel = value
        End Set
    End Property
    Public Property AllowUpdate() As Boolean
        Get
            Return _bAllowUpdate
        End Get
        Set(ByVal value As Boolean)
            _bAllowUpdate = value
        End Set
    End Property
    Public Sub Readmaterials()
        ' Clearing the list also clears its selection; the selection handler returns early when
        ' SelectedItem is Nothing, so nothing else runs.
        ListBox_Materials.Items.Clear()

        Dim szMaterialFilePath As String = GetResourcesPath()
        Dim szSearchStructure As String = ""
        ' Each category maps to a bracketed section header; the header is compared after trimming
        ' and lower-casing the file line, so "[Timber]" also matches.
        Select Case _eMaterialType
            Case MaterialTypes.Steel
                szSearchStructure = "[structural steel]"
            Case MaterialTypes.Concrete
                szSearchStructure = "[concrete]"
            Case MaterialTypes.ReinforcementSteel
                szSearchStructure = "[reinforcement steel]"
            Case MaterialTypes.Timber
                szSearchStructure = "[timber]"
        End Select
        Using objReader As New IO.StreamReader(szMaterialFilePath & "Materials.txt")
            Dim szLine As String = ""
            Dim bMaterialListFound As Boolean = False
            ' First pass skips lines until the header is found or the file ends; the header line
            ' itself is consumed here.
            Do
                szLine = Trim(objReader.ReadLine)
                If szLine.ToLower = szSearchStructure Then
                    bMaterialListFound = True
                End If
            Loop While bMaterialListFound = False And objReader.EndOfStream = False
            If bMaterialListFound Then
                ' Second pass reads the section body until a line starting with "[" (the next
                ' section) or the end of the file; for example, "S355 = ..." adds "S355", while "#
                ' note" and "parameters = ..." are skipped.
                Do
                    szLine = Trim(objReader.ReadLine)
                    If szLine.Contains("=") Then
                        If IsMaterialLine(szLine) Then
                            Dim astr() As String = szLine.Split("=")
                            If astr.GetUpperBound(0) > 0 Then
                                ListBox_Materials.Items.Add(Trim(astr(0)))
                            End If
                        End If
                    End If
                Loop Until szLine.StartsWith("[") Or objReader.EndOfStream = True
            End If
        End Using

    End Sub
    Public Sub UpdateLanguage()
        ' Without a language database, captions and combo box items keep their designer values.
        If Not oLanguage Is Nothing Then
            Me.Text = oLanguage.GiveLine(570)
            GroupBox_MaterialLibraries.Text = oLanguage.GiveLine(571)
            GroupBox_SelectedMaterial.Text = oLanguage.GiveLine(578)
            ColumnHeader_Property.Text = oLanguage.GiveLine(579)
            ColumnHeader_Value.Text = oLanguage.GiveLine(580)
            ColumnHeader_Description.Text = oLanguage.GiveLine(581)
            Button_OK.Text = oLanguage.GiveLine(582)
            Label_CurrentMaterial.Text = oLanguage.GiveLine(584)
            UpdateComboBox_Type()
        End If
    End Sub
    Private Sub UpdateComboBox_Type()
        ComboBox_Type.Items.Clear()
        ' MaterialTypeNames holds language line numbers, so each entry is translated and added in
        ' order; position i becomes the caption for category value i.
        For Each nCountry As Integer In clsMaterial.MaterialTypeNames
            ComboBox_Type.Items.Add(oLanguage.GiveLine(nCountry))
        Next
        ' Raises ComboBox_Type_SelectedIndexChanged, which only acts if AllowUpdate is True.
        ComboBox_Type.SelectedIndex = MaterialType
    End Sub
    Private Function IsMaterialLine(ByVal szLine As String) As Boolean
        ' Lines starting with "#" are comments in the library file.
        If szLine.StartsWith("#") Then
            Return False
        End If
        Dim astr() As String = szLine.Split("=")
        If astr.GetUpperBound(0) > 0 Then
            ' The part before the first "=" is compared trimmed and case-insensitively; only the
            ' "parameters" and "descriptions" keys are rejected, and any other key counts as a
            ' material name.
            Select Case astr(0).Trim.ToLower
                Case "parameters"
                    Return False
                Case "descriptions"
                    Return False
                    'Steel name allowed.
                Case Else
                    Return True

            End Select
        End If
        ' Reached only when the line has no "=".
        Return False
    End Function
    Private Sub ListBox_Materials_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles ListBox_Materials.SelectedIndexChanged
        Dim oListBox As System.Windows.Forms.ListBox
        oListBox = CType(sender, System.Windows.Forms.ListBox)
        ' SelectedItem is Nothing after the list is cleared or deselected; returning keeps the
        ' previous properties and MaterialToModel.
        If oListBox.SelectedItem Is Nothing Then Return
        _szSelectedMaterial = oListBox.SelectedItem.ToString
        DisplayProperties(SelectedMaterial)
        ' Forces PictureBox_MaterialPlot_Paint, which reads SelectedMaterial set just above.
        PictureBox_MaterialPlot.Invalidate()

    End Sub
    Private Sub ListBox_Materials_DoubleClick() Handles ListBox_Materials.DoubleClick
        ' A double click accepts the highlighted material the same way OK does.
        closeform()
    End Sub
    Private Sub DisplayProperties(ByVal szMaterialName As String)
        ListView_Properties.Items.Clear()
        Dim oMaterial As New clsMaterial
        oMaterial.MaterialType = MaterialType
        ' Reads by category and name, so the same name under another category gives a different
        ' material.
        oMaterial.ReadFromLibrary(MaterialType, szMaterialName)
        Dim itmLiewitem As New ListViewItem
        Dim itmDescription As New ListViewItem.ListViewSubItem
        Dim itmValue As New ListViewItem.ListViewSubItem

        For Each oParam As clsParameter In oMaterial.Parameters
            ' The "type" parameter is left out of the table, compared case-insensitively.
            If oParam.Name.ToLower <> "type" Then
                itmLiewitem = New ListViewItem
                itmDescription = New ListViewItem.ListViewSubItem
                itmLiewitem.Text = oParam.Name
                itmValue = New ListViewItem.ListViewSubItem
                ' Each row has three columns: the parameter name as the item text, then the value
                ' and the localized description as subitems, matching the three column headers.
                itmValue.Text = CType(oParam.Value, String)
                itmDescription.Text = GetParameterDEscription(oParam.Name)
                itmLiewitem.SubItems.Add(itmValue)
                itmLiewitem.SubItems.Add(itmDescription)
                ListView_Properties.Items.Add(itmLiewitem)
            End If
        Next
        'Set the current
        MaterialToModel = oMaterial
    End Sub
    Private Function GetParameterDEscription(ByVal ParameterName As String) As String
        Dim szParamDesc As String = ""
        ' Names are matched lower-cased, so "Re" and "re" give the same text; unknown names get an
        ' empty description.
        ParameterName = ParameterName.ToLower
        Select Case ParameterName
            Case "rho" : szParamDesc = oLanguage.GiveLine(1414) & " [kg / m3]"
            Case "re" : szParamDesc = oLanguage.GiveLine(1415) & " [MPa]"
            Case "rm" : szParamDesc = oLanguage.GiveLine(1416) & " [MPa]"
            Case "fck" : szParamDesc = oLanguage.GiveLine(1417) & " [MPa]"
            Case "fckcube" : szParamDesc = oLanguage.GiveLine(1418) & " [MPa]"
            Case "e" : szParamDesc = oLanguage.GiveLine(1419) & " [Pa]"
            Case "e005" : szParamDesc = oLanguage.GiveLine(1419) & " [Pa]"
            Case "eb" : szParamDesc = oLanguage.GiveLine(1419) & " [Pa]"
            Case "eact" : szParamDesc = oLanguage.GiveLine(1419) & " [Pa]"
            Case "etct" : szParamDesc = oLanguage.GiveLine(1419) & " [Pa]"
            Case "g005" : szParamDesc = oLanguage.GiveLine(1420)
            Case "g" : szParamDesc = oLanguage.GiveLine(1420)
            Case "nu" : szParamDesc = oLanguage.GiveLine(1421)
            Case "ecu3" : szParamDesc = oLanguage.GiveLine(1422)
            Case "fbe" : szParamDesc = oLanguage.GiveLine(1423) & " [Pa]"
            Case "fbf" : szParamDesc = oLanguage.GiveLine(1423) & " [Pa]"
            Case "fat" : szParamDesc = oLanguage.GiveLine(1424) & " [Pa]"
            Case "ftte" : szParamDesc = oLanguage.GiveLine(1424) & " [Pa]"
            Case "fttf" : szParamDesc = oLanguage.GiveLine(1424) & " [Pa]"
            Case "fac" : szParamDesc = oLanguage.GiveLine(1417) & " [Pa]"
            Case "ftce" : szParamDesc = oLanguage.GiveLine(1417) & " [Pa]"
            Case "ftcf" : szParamDesc = oLanguage.GiveLine(1417) & " [Pa]"
            Case "fse" : szParamDesc = oLanguage.GiveLine(1425) & " [Pa]"
            Case "fsf" : szParamDesc = oLanguage.GiveLine(1425) & " [Pa]"
            Case "s" : szParamDesc = oLanguage.GiveLine(1420)
            Case "fctm" : szParamDesc = oLanguage.GiveLine(1417) & " [MPa]"
            Case "fctk" : szParamDesc = oLanguage.GiveLine(1417) & " [MPa]"
            Case "slabthickness" : szParamDesc = oLanguage.GiveLine(1426) & " [m]"
            Case Else
        End Select
        Return szParamDesc
    End Function
    Private Sub ComboBox_Type_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles ComboBox_Type.SelectedIndexChanged
        If AllowUpdate Then
            ' The combo index is used directly as the category, matching the order set up in
            ' UpdateComboBox_Type.
            MaterialType = ComboBox_Type.SelectedIndex
            ListView_Properties.Items.Clear()
            ' Clearing the name makes the plot paint nothing until a new material is picked;
            ' MaterialToModel keeps its previous value until then.
            SelectedMaterial = ""
            PictureBox_MaterialPlot.Invalidate()
            ' Rereads the list for the new category; no item is selected afterwards, so the
            ' property list stays empty.
            Readmaterials()

        End If
    End Sub
    Private Sub Button_OK_Click(sender As System.Object, e As System.EventArgs) Handles Button_OK.Click
        closeform()
    End Sub
    Private Sub closeform()

        ' Set before the checks, so every path through closeform reports acceptance, even when
        ' neither a selection nor a fallback exists.
        Cancelled = False
        If SelectedMaterial = "" Then
            ' With nothing selected, the caller's current material becomes the result, and its
            ' name is copied so SelectedMaterial stays consistent with MaterialToModel.
            If Not (CurrentMaterial Is Nothing) Then
                MaterialToModel = CurrentMaterial
                SelectedMaterial = CurrentMaterial.Name
                Me.Close()
            Else
                Me.Close()
            End If
        Else
            Me.Close()

        End If
    End Sub
    Private Sub Button_Close_Click(sender As System.Object, e As System.EventArgs)
        ' Marks the dialog as cancelled and drops any material loaded by a selection, so the
        ' caller receives nothing.
        Cancelled = True
        MaterialToModel = Nothing
        Me.Close()
    End Sub
    Private Sub PictureBox_MaterialPlot_Paint(sender As System.Object, e As System.Windows.Forms.PaintEventArgs) Handles PictureBox_MaterialPlot.Paint


        'Default state
        Dim g As Graphics = e.Graphics
        g.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
        'Plotting area.
        Dim nHeight As Integer = PictureBox_MaterialPlot.Height
        Dim nWidth As Integer = PictureBox_MaterialPlot.Width
        'Margins.
        Dim nTopMargin As Integer = 30
        Dim nRightMargin As Integer = 30
        Dim nLeftMargin As Integer = 30
        Dim nBottomMargin As Integer = 30

        Dim dPlotWidth As Double = 1.5
        Dim nArrowLength As Integer = 12

        ' Below 100 pixels in either direction the 30-pixel margins leave too little room, so
        ' nothing is drawn; with no selection there is no material to plot.
        If nHeight < 100 Or nWidth < 100 Then Return
        If SelectedMaterial = "" Then Return
        ' Rebuilds the material from its category and name on every paint rather than using
        ' MaterialToModel.
        Dim oMaterial As New clsMaterial(MaterialType, SelectedMaterial)

        'Get plot data
        Dim nPictureHeigth As Integer = PictureBox_MaterialPlot.Height
        Dim nPictureWidth As Integer = PictureBox_MaterialPlot.Width
        Dim nPlotWidth As Integer = nPictureWidth - nLeftMargin - nRightMargin
        Dim nPlotHeight As Integer = nPictureHeigth - nBottomMargin - nTopMargin

        'Get strain-stress magnitudes
        Dim dMaxStress As Double
        Dim dMinStress As Double
        Dim dMaxStrain As Double
        Dim dMinStrain As Double
        ' Each category gets a fixed stress range in MPa and a strain range, both symmetric about
        ' zero, so every material of a category is drawn at the same scale.
        Select Case MaterialType
            Case MaterialTypes.Steel, MaterialTypes.ReinforcementSteel
                dMaxStress = 1000
                dMinStress = -1000
                dMaxStrain = 0.023809523809523808
                dMinStrain = -dMaxStrain
            Case MaterialTypes.Timber
                dMaxStress = 40
                dMinStress = -40
                dMaxStrain = 0.002352941176470588
                dMinStrain = -0.002352941176470588
            Case MaterialTypes.Concrete
                dMaxStress = 100
                dMinStress = -100
                dMaxStrain = 0.0029411764705882353
                dMinStrain = -0.0029411764705882353
        End Select
        'Get ratio of pixels / strain or stress UNIT: [pixels / strain], [pixels / Pa]
        Dim dStressToPixels As Double = 0
        Dim dStrainToPixels As Double = 0
        ' Pixels per unit of stress and of strain over the area inside the margins; e.g. a
        ' 200-pixel-high box gives 140 / 2000 = 0.07 pixels per MPa for steel.
        dStressToPixels = (nPictureHeigth - nBottomMargin - nTopMargin) / (dMaxStress - dMinStress)
        dStrainToPixels = (nPictureWidth - nLeftMargin - nRightMargin) / (dMaxStrain - dMinStrain)
        'Get Coordinates
        Dim dXCoordinate As Double = -(dMinStress + dMaxStress) / 2.0 * dStressToPixels + nPictureHeigth * 0.5
        Dim dYCoordinate As Double = -(dMinStrain + dMaxStrain) / 2.0 * dStrainToPixels + nPictureWidth * 0.5

        Dim EpositiveGraphPen As New Pen(Color.Black)
        EpositiveGraphPen.Width = dPlotWidth
        Dim EnegativeGraphPen As New Pen(Color.Black)
        EnegativeGraphPen.Width = dPlotWidth
        EnegativeGraphPen.DashStyle = Drawing2D.DashStyle.Dash

        'Plotting 
        Dim nXFrom As Integer
        Dim nYFrom As Integer
        Dim nXTo As Integer
        Dim nYTo As Integer

        Select Case MaterialType
            Case MaterialTypes.Steel, MaterialTypes.ReinforcementSteel

                ' Steel tension line from the origin to the yield point; Re divided by E/1000000
                ' gives the yield strain, e.g. Re 355 and E 210e9 give 355 / 210000 ≈ 0.00169.
                ' Stress is subtracted because screen y grows downward.
                nXFrom = dYCoordinate
                nYFrom = dXCoordinate
                nXTo = oMaterial.Re / (oMaterial.E / 1000000) * dStrainToPixels + dYCoordinate
                nYTo = -oMaterial.Re * dStressToPixels + dXCoordinate
                g.DrawLine(EpositiveGraphPen, nXFrom, nYFrom, nXTo, nYTo)

                ' Mirrored compression line, whose end point is kept in nXTo and nYTo for the
                ' dashed extension below.
                nXFrom = dYCoordinate
                nYFrom = dXCoordinate
                nXTo = -(oMaterial.Re / (oMaterial.E / 1000000)) * dStrainToPixels + dYCoordinate
                nYTo = oMaterial.Re * dStressToPixels + dXCoordinate
                g.DrawLine(EpositiveGraphPen, nXFrom, nYFrom, nXTo, nYTo)


                'Negative part of the area where only pen can enter.
                If nXTo > 0 Then
                    nXFrom = nXTo
                    nYFrom = nYTo
                    nXTo = 0
                    nYTo = nYFrom
                    g.DrawLine(EnegativeGraphPen, nXFrom, nYFrom, nXTo, nYTo)
                End If


                ' Hardening branch starting at the tension yield point with a slope of 5 % of E;
                ' e.g. Re 355, Rm 510 and E 210e9 add (510 − 355) / 10500 ≈ 0.0148 strain before
                ' reaching Rm.
                nXFrom = oMaterial.Re / (oMaterial.E / 1000000) * dStrainToPixels + dYCoordinate
                nYFrom = -oMaterial.Re * dStressToPixels + dXCoordinate
                nXTo = nXFrom + (oMaterial.Rm - oMaterial.Re) / (oMaterial.E * 0.05 / 1000000) * dStrainToPixels
                nYTo = -oMaterial.Rm * dStressToPixels + dXCoordinate
                g.DrawLine(EpositiveGraphPen, nXFrom, nYFrom, nXTo, nYTo)

                'Negative part of the area where only pen can enter.
                If nXTo < nPictureWidth Then
                    nXFrom = nXTo
                    nYFrom = nYTo
                    nXTo = nPictureWidth
                    nYTo = nYFrom
                    g.DrawLine(EnegativeGraphPen, nXFrom, nYFrom, nXTo, nYTo)
                End If


            Case MaterialTypes.Concrete
                ' Concrete compression line from the origin down to fck at strain fck/E, with E
                ' converted as for steel.
                nXFrom = dYCoordinate
                nYFrom = dXCoordinate
                nXTo = -(oMaterial.fck / (oMaterial.E / 1000000)) * dStrainToPixels + dYCoordinate
                nYTo = oMaterial.fck * dStressToPixels + dXCoordinate
                g.DrawLine(EpositiveGraphPen, nXFrom, nYFrom, nXTo, nYTo)

                ' Tension line up to fctm; its end point feeds the dashed extension to the right
                ' edge.
                nXFrom = dYCoordinate
                nYFrom = dXCoordinate
                nXTo = oMaterial.fctm / (oMaterial.E / 1000000) * dStrainToPixels + dYCoordinate
                nYTo = -oMaterial.fctm * dStressToPixels + dXCoordinate
                g.DrawLine(EpositiveGraphPen, nXFrom, nYFrom, nXTo, nYTo)
                'Negative part of the area where only pen can enter.
                If nXTo < nPictureWidth Then
                    nXFrom = nXTo
                    nYFrom = nYTo
                    nXTo = nPictureWidth
                    nYTo = nYFrom
                    g.DrawLine(EnegativeGraphPen, nXFrom, nYFrom, nXTo, nYTo)
                End If
                ' The compression end point was overwritten by the tension branch, so it is
                ' recomputed before its dashed extension to the left edge.
                nXTo = -(oMaterial.fck / (oMaterial.E / 1000000)) * dStrainToPixels + dYCoordinate
                nYTo = oMaterial.fck * dStressToPixels + dXCoordinate
                If nXTo > 0 Then
                    nXFrom = nXTo
                    nYFrom = nYTo
                    nXTo = 0
                    nYTo = nYFrom
                    g.DrawLine(EnegativeGraphPen, nXFrom, nYFrom, nXTo, nYTo)
                End If

            Case MaterialTypes.Timber
                ' Timber uses the same layout as concrete, with fac for compression and fat for
                ' tension.
                nXFrom = dYCoordinate
                nYFrom = dXCoordinate
                nXTo = -(oMaterial.fac / (oMaterial.E / 1000000)) * dStrainToPixels + dYCoordinate
                nYTo = oMaterial.fac * dStressToPixels + dXCoordinate
                g.DrawLine(EpositiveGraphPen, nXFrom, nYFrom, nXTo, nYTo)

                nXFrom = dYCoordinate
                nYFrom = dXCoordinate
                nXTo = oMaterial.fat / (oMaterial.E / 1000000) * dStrainToPixels + dYCoordinate
                nYTo = -oMaterial.fat * dStressToPixels + dXCoordinate
                g.DrawLine(EpositiveGraphPen, nXFrom, nYFrom, nXTo, nYTo)
                'Negative part of the area where only pen can enter.
                If nXTo < nPictureWidth Then
                    nXFrom = nXTo
                    nYFrom = nYTo
                    nXTo = nPictureWidth
                    nYTo = nYFrom
                    g.DrawLine(EnegativeGraphPen, nXFrom, nYFrom, nXTo, nYTo)
                End If
                nXTo = -(oMaterial.fac / (oMaterial.E / 1000000)) * dStrainToPixels + dYCoordinate
                nYTo = oMaterial.fac * dStressToPixels + dXCoordinate
                If nXTo > 0 Then
                    nXFrom = nXTo
                    nYFrom = nYTo
                    nXTo = 0
                    nYTo = nYFrom
                    g.DrawLine(EnegativeGraphPen, nXFrom, nYFrom, nXTo, nYTo)
                End If

        End Select


        'Draw levels of origo
        Dim SFBase As Font
        SFBase = New Drawing.Font("Microsoft Sans Serif", 8.25, FontStyle.Regular)
        Dim drawFormatH As New Drawing.StringFormat
        drawFormatH.Alignment = StringAlignment.Center
        Dim HPen As New Pen(Color.Gray)

        ' Integer division here follows VB's / followed by implicit rounding, so odd sizes round
        ' to an even neighbour on ties.
        Dim nCenterPointX As Integer = nPictureWidth / 2
        Dim nCenterPointY As Integer = nPictureHeigth / 2
        ' Axis ends extend half a margin beyond the plotted range; in a 300×200 box the stress
        ' axis runs from y 15 to 185 and the strain axis from x 15 to 285.
        Dim nMinusYPointX As Integer = dMinStress * dStressToPixels + dXCoordinate - nBottomMargin * 0.5
        Dim nPlussYPointX As Integer = dMaxStress * dStressToPixels + dXCoordinate + nTopMargin * 0.5
        Dim nMinusXPointY As Integer = dMaxStrain * dStrainToPixels + dYCoordinate + nRightMargin * 0.5
        Dim nPlussXPointY As Integer = dMinStrain * dStrainToPixels + dYCoordinate - nLeftMargin * 0.5
        'Plot stress level.
        g.DrawLine(HPen, nCenterPointX, nPlussYPointX, nCenterPointX, nMinusYPointX)
        ' The σ label sits at the upper end of the stress axis, which is the positive-stress end
        ' because of the inverted screen y.
        g.DrawString("σ", SFBase, Brushes.Black, nCenterPointX + 10, nMinusYPointX, drawFormatH)
        'Plot strain level.
        g.DrawLine(HPen, nPlussXPointY, nCenterPointY, nMinusXPointY, nCenterPointY)
        g.DrawString("ε", SFBase, Brushes.Black, nMinusXPointY, nCenterPointY + 10, drawFormatH)

        Dim pnts(2) As Point
        ' Arrowhead with its tip at the right end of the strain axis, 12 pixels long and 3.6
        ' pixels to each side.
        pnts(0) = New Point(nMinusXPointY, nCenterPointY)
        pnts(1) = New Point(nMinusXPointY - nArrowLength, nCenterPointY + nArrowLength * 0.3)
        pnts(2) = New Point(nMinusXPointY - nArrowLength, nCenterPointY - nArrowLength * 0.3)
        g.FillPolygon(Brushes.Gray, pnts)
        ' Arrowhead pointing up at the positive end of the stress axis.
        pnts(0) = New Point(nCenterPointX, nMinusYPointX)
        pnts(1) = New Point(nCenterPointX - nArrowLength * 0.3, nMinusYPointX + nArrowLength)
        pnts(2) = New Point(nCenterPointX + nArrowLength * 0.3, nMinusYPointX + nArrowLength)
        g.FillPolygon(Brushes.Gray, pnts)

        ' The node image marks the origin; Using disposes the image taken from the resource.
        Using oNodeImage As Drawing.Image = My.Resources.Node_32
            g.DrawImage(oNodeImage, New Point(nCenterPointX - 10, nCenterPointY - 10))
        End Using
        g.DrawString("0", SFBase, Brushes.Black, nCenterPointX + 10, nCenterPointY + 10, drawFormatH)
        ' Pens, font and format are created on every paint and are released here so repeated
        ' repaints do not hold on to GDI handles.
        HPen.Dispose()
        drawFormatH.Dispose()
        SFBase.Dispose()
        EnegativeGraphPen.Dispose()
        EpositiveGraphPen.Dispose()
    End Sub
End Class
