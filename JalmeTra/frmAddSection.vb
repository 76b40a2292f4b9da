' Lets the user define a custom steel, timber or concrete cross-section and saves it as one line
' in a per-material text file under the user's roaming data folder. Load fills the captions and
' both combo boxes and shows a picture for the material. The subtype handler stores the chosen
' subtype and shows the matching dimension group box. On OK, btnOK_Click turns the millimetre
' entries into metres, computes area, second moments of area, centroid distances and the other
' section values, and formats them as "Name = v1,v2,...". WriteSectiontoFile then inserts that
' line under the "[Group]" header and closes the dialog, unless a line with the same name already
' exists. Combo box indices are cast directly to the material and subtype enums, so list order and
' enum order must agree.
Imports ZenneVan.clsTextConversion
Imports BrimevioFileIO
Imports System.IO

Public Class frmAddSection

    ''' <summary>
    ''' Stays False while Load sets ComboBox_TypeOfMembers.SelectedIndex, so the material-change
    ''' handler does not refill the subtypes and swap the picture during start-up. It is set True
    ''' once the form is filled.
    ''' </summary>
    Dim allowUpdate As Boolean
    ''' <summary>
    ''' Backing field for SectionType. It picks the target file, the subtype list, the picture and
    ''' which dimension box is shown.
    ''' </summary>
    Dim _eSectionType As frmSectionDatabase.MaterialTypes
    ''' <summary>
    ''' Header name of the file group the new line goes under, written in the file as "[Group]".
    ''' btnOK_Click sets it from the chosen subtype before WriteSectiontoFile reads it.
    ''' </summary>
    Public Group As String
    ''' <summary>
    ''' ComboBox_SubType.SelectedIndex is cast straight to these enums. Member order here must
    ''' therefore match the order of the matching name array below and the index checks in
    ''' UpdateDimensionsGroupBox.
    ''' </summary>
    Enum AvailableSectionSubTypesConcrete
        Rectangle
    End Enum
    Enum AvailableSectionSubTypesSteel
        ColdFormedTube
        ColdformedC
        ColdformedRHS
        WeldedBox
        WeldedIBeam
    End Enum
    Enum AvailableSectionSubTypesTimber
        Dimensioned
        Raw
    End Enum
    ''' <summary>
    ''' Last subtype chosen for each material. ComboBox_SubType_SelectedIndexChanged sets these, and
    ''' btnOK_Click reads them to pick its formula branch.
    ''' </summary>
    Dim SubtypeSteel As AvailableSectionSubTypesSteel
    Dim SubtypeConcrete As AvailableSectionSubTypesConcrete
    Dim SubTypeTimber As AvailableSectionSubTypesTimber

    ''' <summary>
    ''' Language line numbers passed to GiveLine to fill the combo boxes. A number's position in
    ''' SectionTypeNames must equal its MaterialTypes value, and in each subtype array its enum
    ''' member's value, because indices and enum values are exchanged directly.
    ''' </summary>
    Dim SectionTypeNames() As Integer = New Integer() {573, 574, 575}
    Dim AvailableSectionSubTypeConcreteNames() As Integer = New Integer() {1312}
    Dim AvailableSectionSubTypeSteelNames() As Integer = New Integer() {1313, 1318, 1334, 1314, 1315}
    Dim AvailableSectionSubTypeTimberNames() As Integer = New Integer() {1316, 1317}
    Dim _oLanguage As LanguageDataBase
    Public Property SectionType() As frmSectionDatabase.MaterialTypes
        Get
            Return _eSectionType
        End Get
        Set(ByVal value As frmSectionDatabase.MaterialTypes)
            _eSectionType = value

        End Set
    End Property
    ''' <summary>
    ''' If this is left Nothing, UpdateLanguage returns at once, so none of the captions or combo
    ''' items it sets are loaded.
    ''' </summary>
    Public Property oLanguage() As LanguageDataBase
        Get
            Return _oLanguage
        End Get
        Set(ByVal value As LanguageDataBase)
            _oLanguage = value
        End Set
    End Property
    ''' <summary>
    ''' Order matters here. UpdateLanguage fills both combo boxes, then the material index is set
    ''' while allowUpdate is False, and only at the end is the dimension box refreshed for the
    ''' current subtype.
    ''' </summary>
    Private Sub frmAddSection_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        allowUpdate = False
        UpdateLanguage()

        ' The picture is chosen by material; a MaterialTypes value outside these three keeps the
        ' designer image.
        If SectionType = frmSectionDatabase.MaterialTypes.Steel Then
            PictureBox_Section.Image = ImageList_SectionImages.Images("SteelSection.png")
        End If
        If SectionType = frmSectionDatabase.MaterialTypes.Timber Then
            PictureBox_Section.Image = ImageList_SectionImages.Images("TimberSection.png")
        End If
        If SectionType = frmSectionDatabase.MaterialTypes.Concrete Then
            PictureBox_Section.Image = ImageList_SectionImages.Images("ConcreteSection.png")
        End If
        ' Default name shown in the text box; the user can overwrite it before pressing OK.
        TextBox_SectionName.Text = "User Profile"


        UpdateLanguage()
        ' The MaterialTypes value is used directly as the list index, which relies on
        ' SectionTypeNames being in enum order.
        ComboBox_TypeOfMembers.SelectedIndex = SectionType


        allowUpdate = True
        UpdateDimensionsGroupBox()
    End Sub


    ''' <summary>
    ''' Hides every dimension group box, then shows only the one for the current material and
    ''' subtype index. That box is moved to the same point, so all the boxes share one spot on the
    ''' form. An index with no matching branch leaves every box hidden.
    ''' </summary>
    Private Sub UpdateDimensionsGroupBox()
        GroupBox_RectangularDimensions.Visible = False
        GroupBox_DimensionsColdU.Visible = False
        GroupBox_SteelBoxDimensions.Visible = False
        GroupBox_SteelIBeamDimensions.Visible = False
        GroupBox_DimensionsColdU.Visible = False
        GroupBox_DimensionsColdRHS.Visible = False
        GroupBox_SteelCircularDimension.Visible = False
        Dim SimpleBoxLocation As New Point(12, 126)

        Select Case SectionType
            Case frmSectionDatabase.MaterialTypes.Concrete
                ' Concrete has one subtype, so only index 0 (Rectangle) shows the rectangular box.
                If ComboBox_SubType.SelectedIndex = 0 Then
                    GroupBox_RectangularDimensions.Visible = True
                    GroupBox_RectangularDimensions.BringToFront()

                    GroupBox_RectangularDimensions.Location = SimpleBoxLocation
                End If
            Case frmSectionDatabase.MaterialTypes.Steel
                ' Steel indices follow AvailableSectionSubTypesSteel: 0 tube, 1 C, 2 RHS, 3 box, 4
                ' I-beam. Each box must be shown here for the index of the subtype whose text
                ' boxes btnOK_Click reads.
                If ComboBox_SubType.SelectedIndex = 0 Then
                    GroupBox_SteelCircularDimension.Visible = True
                    GroupBox_SteelCircularDimension.Location = SimpleBoxLocation

                End If
                If ComboBox_SubType.SelectedIndex = 1 Then
                    GroupBox_DimensionsColdU.Visible = True
                    GroupBox_DimensionsColdU.BringToFront()
                    GroupBox_DimensionsColdU.Location = SimpleBoxLocation
                End If
                If ComboBox_SubType.SelectedIndex = 2 Then
                    GroupBox_DimensionsColdRHS.Visible = True
                    GroupBox_DimensionsColdRHS.BringToFront()
                    GroupBox_DimensionsColdRHS.Location = SimpleBoxLocation
                End If
                If ComboBox_SubType.SelectedIndex = 3 Then
                    GroupBox_SteelBoxDimensions.Visible = True
                    GroupBox_SteelBoxDimensions.BringToFront()
                    GroupBox_SteelBoxDimensions.Location = SimpleBoxLocation
                End If
                If ComboBox_SubType.SelectedIndex = 4 Then
                    GroupBox_SteelIBeamDimensions.Visible = True
                    GroupBox_SteelIBeamDimensions.BringToFront()
                    GroupBox_SteelIBeamDimensions.Location = SimpleBoxLocation
                End If
            Case frmSectionDatabase.MaterialTypes.Timber
                ' Both timber subtypes share the rectangular box that concrete uses, since only
                ' width and height are entered.
                If ComboBox_SubType.SelectedIndex = AvailableSectionSubTypesTimber.Dimensioned Or ComboBox_SubType.SelectedIndex = AvailableSectionSubTypesTimber.Raw Then
                    GroupBox_RectangularDimensions.Visible = True
                    GroupBox_RectangularDimensions.BringToFront()
                    GroupBox_RectangularDimensions.Location = SimpleBoxLocation
                End If
        End Select




    End Sub
    ''' <summary>
    ''' Sets every caption from the language table. Labels repeated across the group boxes (height,
    ''' width, web thickness, flange thickness) take the same line number. Rebuilding the material
    ''' list clears its selection, so any caller that needs a material selected sets SelectedIndex
    ''' afterwards, as Load does.
    ''' </summary>
    Sub UpdateLanguage()
        If oLanguage Is Nothing Then Exit Sub

        Me.Text = oLanguage.GiveLine(1311) ' "Add New Member or Section"
        Label_SectionType.Text = oLanguage.GiveLine(1319) ' "Type of Profile"
        Label_SubType.Text = oLanguage.GiveLine(1320) ' "Subtype"
        Label_SectionName.Text = oLanguage.GiveLine(1321) ' "Section Name"
        GroupBox_RectangularDimensions.Text = oLanguage.GiveLine(1322) ' "Dimensions:"
        GroupBox_DimensionsColdU.Text = oLanguage.GiveLine(1322) 'Dimensions
        GroupBox_DimensionsColdRHS.Text = oLanguage.GiveLine(1322) 'Dimensions
        GroupBox_SteelBoxDimensions.Text = oLanguage.GiveLine(1322) 'Dimensions
        GroupBox_SteelCircularDimension.Text = oLanguage.GiveLine(1322) 'Dimensions
        GroupBox_SteelIBeamDimensions.Text = oLanguage.GiveLine(1322) 'Dimensions

        btnOK.Text = oLanguage.GiveLine(1323) ' "Add"
        btnCancel.Text = oLanguage.GiveLine(1324) ' "Cancel"

        Label_Box_h.Text = oLanguage.GiveLine(1327)
        Label_RectHeight.Text = oLanguage.GiveLine(1327)
        Label_I_h.Text = oLanguage.GiveLine(1327)
        Label_U_h.Text = oLanguage.GiveLine(1327)

        Label_circwidth.Text = oLanguage.GiveLine(1328) 'width
        Label_I_w.Text = oLanguage.GiveLine(1328)
        Label_RectWidth.Text = oLanguage.GiveLine(1328)
        Label_U_w.Text = oLanguage.GiveLine(1328)


        Label_Box_tw.Text = oLanguage.GiveLine(1329) 'web thickness
        Label_circTw.Text = oLanguage.GiveLine(1329)
        Label_I_tw.Text = oLanguage.GiveLine(1329)
        Label_U_tw.Text = oLanguage.GiveLine(1329)
        Label_Box_tf.Text = oLanguage.GiveLine(1330) 'flange thickness
        Label_I_tf.Text = oLanguage.GiveLine(1330)
        Label_U_tf.Text = oLanguage.GiveLine(1330)

        Label_BOx_g.Text = oLanguage.GiveLine(1331) 'gap
        Label_Box_wt.Text = oLanguage.GiveLine(1332) 'width of top flange
        Label_Box_wl.Text = oLanguage.GiveLine(1333) 'width of lower flange
        Label_RHS_r.Text = oLanguage.GiveLine(1335) 'radius
        Label_RHS_tw.Text = oLanguage.GiveLine(1329) 'web thickness
        Label_RHS_w.Text = oLanguage.GiveLine(1328) 'width
        Label_RHS_h.Text = oLanguage.GiveLine(1327) 'Height

        ComboBox_TypeOfMembers.Items.Clear()
        For Each szLine As Integer In SectionTypeNames
            ComboBox_TypeOfMembers.Items.Add(oLanguage.GiveLine(szLine))
        Next
        UpdateSubtypeNames()
    End Sub

    ''' <summary>
    ''' Refills the subtype list for the current SectionType and selects entry 0. That selection
    ''' raises ComboBox_SubType_SelectedIndexChanged, which stores the subtype and shows its
    ''' dimension box. GiveLine is called with no Nothing check, so oLanguage must be set before
    ''' this runs.
    ''' </summary>
    Private Sub UpdateSubtypeNames()

        ComboBox_SubType.Items.Clear()
        If SectionType = frmSectionDatabase.MaterialTypes.Concrete Then
            For Each szLine As Integer In AvailableSectionSubTypeConcreteNames

                ComboBox_SubType.Items.Add(oLanguage.GiveLine(szLine))
            Next
        End If
        If SectionType = frmSectionDatabase.MaterialTypes.Steel Then
            For Each szLine As Integer In AvailableSectionSubTypeSteelNames

                ComboBox_SubType.Items.Add(oLanguage.GiveLine(szLine))
            Next
        End If
        If SectionType = frmSectionDatabase.MaterialTypes.Timber Then
            For Each szLine As Integer In AvailableSectionSubTypeTimberNames

                ComboBox_SubType.Items.Add(oLanguage.GiveLine(szLine))
            Next
        End If


        ComboBox_SubType.SelectedIndex = 0
    End Sub

    Private Sub btnCancel_Click(sender As System.Object, e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Ignored until Load has finished. After that, the chosen index becomes the new SectionType,
    ''' the subtype list is rebuilt (which in turn resets the dimension box), and the picture is
    ''' swapped.
    ''' </summary>
    Private Sub ComboBox_TypeOfMembers_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles ComboBox_TypeOfMembers.SelectedIndexChanged
        If allowUpdate Then
            SectionType = ComboBox_TypeOfMembers.SelectedIndex

            UpdateSubtypeNames()


            If SectionType = frmSectionDatabase.MaterialTypes.Steel Then
                PictureBox_Section.Image = ImageList_SectionImages.Images("SteelSection.png")
            End If
            If SectionType = frmSectionDatabase.MaterialTypes.Timber Then
                PictureBox_Section.Image = ImageList_SectionImages.Images("TimberSection.png")
            End If
            If SectionType = frmSectionDatabase.MaterialTypes.Concrete Then
                PictureBox_Section.Image = ImageList_SectionImages.Images("ConcreteSection.png")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Reads the dimensions for the active material and subtype, divides each by 1000 so millimetre
    ''' entries become metres, computes the section values, and joins them into "Name = v1,v2,...".
    ''' Each number goes through ToString and Replace(",", ".") so that locales using a decimal
    ''' comma still write a point, which keeps commas free to act as field separators. Field order
    ''' and count differ between subtypes.
    ''' </summary>
    Private Sub btnOK_Click(sender As System.Object, e As System.EventArgs) Handles btnOK.Click
        Dim Line As String = ""
        Dim Izz As String, Iyy As String, Iyz As String
        Dim Area As Double, Ih As Double, LengthOfBeam2 As Double, Iw As Double, Mass As Double, LengthOfBeam As Double,
            Xc As Double, Xt As Double, Yt As Double, Yc As Double, height As Double,
            D As Double, tw As Double, tf As Double, StraightBitOfWeb As Double, B As Double, r As Double, OuterRadius As Double,
            Qyz As Double, QzZ As Double

        'Load the name of the section from the forms text box
        Dim SectionName As String = TextBox_SectionName.Text

        If SectionName = "" Then
        End If
        If SectionName.ToLower.Contains("ä") Then

        End If
        If SectionName.ToLower.Contains("ö") Then

        End If
        If SectionName.ToLower.Contains("å") Then

        End If
        If SectionName.ToLower.Contains("=") Then

        End If

        ' The file name is appended directly to this folder string, giving one file per material.
        Dim szPath As String = clsPaths.GetUserRoamingApplicationDataFolder()


        If SectionType = frmSectionDatabase.MaterialTypes.Steel Then

            'The name of the file is hard coded.

            szPath &= "UserSteelSections.txt"
            ' Tube from outside diameter D and wall tw. Example: 100 mm and 5 mm give D 0.1 and tw
            ' 0.005. Then Area = π(0.05² − 0.045²) ≈ 0.001492 and Izz = π/64·(0.1⁴ − 0.09⁴) ≈
            ' 1.688e-6. Iyy equals Izz by symmetry, and Iyz uses π/32 and so is twice Izz.
            If SubtypeSteel = AvailableSectionSubTypesSteel.ColdFormedTube Then
                'ColdFormedTube

                Group = "User Circular Hollow Sections"

                'Table 2.22
                D = StringToDouble(TextBox_CircWidth.Text) / 1000 'mm
                tw = StringToDouble(TextBox_Circtw.Text) / 1000 'mm
                If D <= 0 Or tw <= 0 Or tw >= D / 2 Then
                End If

                Area = Math.PI * (D / 2) ^ 2 - Math.PI * (D / 2 - tw) ^ 2
                Izz = Math.PI / 64 * (D ^ 4 - (D - 2 * tw) ^ 4)
                Iyy = Izz
                Iyz = Math.PI / 32 * (D ^ 4 - (D - 2 * tw) ^ 4)
                Iw = 0
                Yc = D / 2
                Yt = D / 2
                Xt = D / 2
                Xc = D / 2
                Mass = (Area) * 7900
                ' Outer circumference π·D, about 0.314 for D 0.1.
                LengthOfBeam = Math.PI * D
                height = 0
                Qyz = ((D ^ 3 - (D - 2 * tw) ^ 3) / 6)
                QzZ = Qyz
                Ih = LengthOfBeam2
                LengthOfBeam2 = D

                ' Tube records have no height or flange thickness field. After the name they run
                ' mass, circumference, D, tw and area, then the section constants: 16 values in
                ' total.
                Line = SectionName & " = " & Mass.ToString.Replace(",", ".") & "," & LengthOfBeam.ToString.Replace(",", ".") & "," &
                    LengthOfBeam2.ToString.Replace(",", ".") & "," & tw.ToString.Replace(",", ".") & "," & Area.ToString.Replace(",", ".") & "," &
                    Iyz.ToString.Replace(",", ".") & "," & Izz.ToString.Replace(",", ".") & "," & Iyy.ToString.Replace(",", ".") & "," &
                    Iw.ToString.Replace(",", ".") & "," & Xc.ToString.Replace(",", ".") & "," & Xt.ToString.Replace(",", ".") & "," &
                    Yt.ToString.Replace(",", ".") & "," & Yc.ToString.Replace(",", ".") & "," & Qyz.ToString.Replace(",", ".") & "," &
                    QzZ.ToString.Replace(",", ".") & "," & height.ToString.Replace(",", ".")

            End If


            ' C section from height Ih, flange width LengthOfBeam2, web tw and flange tf. Example:
            ' 200, 80, 5 and 8 mm give Area = 0.2·0.005 + 0.008·0.075·2 = 0.0022.
            If SubtypeSteel = AvailableSectionSubTypesSteel.ColdformedC Then
                'ColdformedC
                'Table 2.10
                Group = "C, Welded"
                Ih = StringToDouble(TextBox_U_h.Text) / 1000
                LengthOfBeam2 = StringToDouble(TextBox_Uw.Text) / 1000
                tw = StringToDouble(TextBox_U_tw.Text) / 1000
                tf = StringToDouble(TextBox_U_tf.Text) / 1000

                If Ih <= 0 Or LengthOfBeam2 <= 0 Or tw >= LengthOfBeam2 Or tf > Ih / 2 Or tf <= 0 Or tw <= 0 Then
                End If

                Area = Ih * tw + tf * (LengthOfBeam2 - tw) * 2
                Dim InnerWidth As Double = LengthOfBeam2 - tw
                Dim InnerHeight As Double = Ih - 2 * tf
                ' Xt is the area-weighted centroid distance from the web's outer face. Both
                ' flanges sit at half the width and the web strip at tw/2. For the example, Xt =
                ' (5.12e-5 + 2.3e-6)/0.0022 ≈ 0.0243, and Xc = 0.08 − 0.0243 ≈ 0.0557.
                Xt = (2 * tf * LengthOfBeam2 * (LengthOfBeam2 / 2) + (Ih - 2 * tf) * tw * tw * 0.5) / Area
                Xc = LengthOfBeam2 - Xt
                Yt = Ih / 2
                Yc = Ih / 2
                ' The inner open rectangle (width less the web, height less both flanges) is
                ' subtracted from the full outer rectangle.
                Izz = LengthOfBeam2 * Ih ^ 3 / 12 - InnerWidth * InnerHeight ^ 3 / 12
                ' Parallel axis rule: each plate's own term plus its area times its squared
                ' distance from Xt.
                Iyy = 2 * tf * LengthOfBeam2 ^ 3 / 12 _
                    + 2 * tf * LengthOfBeam2 * (LengthOfBeam2 / 2 - Xt) ^ 2 _
                    + (Ih - 2 * tf) * tw ^ 3 / 12 _
                    + (Ih - 2 * tf) * tw * (Xt - tw * 0.5) ^ 2

                ' hm and bm are plate lengths measured between the mid-lines of the flanges and
                ' the web. Iyz, alpha and Iw are built from these mid-line lengths and the two
                ' thicknesses.
                Dim hm As Double = Ih - tf
                Dim bm As Double = LengthOfBeam2 - tw * 0.5
                Iyz = (2 * bm * tf ^ 3 + hm * tw ^ 3) / 3
                Dim alpha As Double = 1 / (2 + hm * tw / (3 * bm * tf))
                Iw = hm ^ 2 * bm ^ 3 * tf * ((1 - 3 * alpha) / 6 + alpha ^ 2 / 2 * (1 + hm * tw / (6 * bm * tf)))

                Mass = (Area) * 7900


                LengthOfBeam = 2 * Ih + 2 * LengthOfBeam2 + (LengthOfBeam2 - tw) * 2
                height = 0

                ' tm shifts the flange segment lengths used in QzZ, growing with web area relative
                ' to flange thickness.
                Dim tm As Double = (Ih - 2 * tf) * tw / (4 * tf)

                Qyz = 2 * (LengthOfBeam2 * tf) * (Ih / 2 - tf * 0.5) + (Ih / 2 - tf) * tw * ((Ih / 2 - tf) * 0.5) + (Ih / 2 - tf) * tw * ((Ih / 2 - tf) * 0.5)

                QzZ = (LengthOfBeam2 / 2 + tm) * tf * (LengthOfBeam2 / 2 + tm) * 0.5 + (LengthOfBeam2 / 2 + tm) * tf * (LengthOfBeam2 / 2 + tm) * 0.5 _
                       + (LengthOfBeam2 / 2 - tm) * tf * (LengthOfBeam2 / 2 - tm) * 0.5 + (LengthOfBeam2 / 2 - tm) * tf * (LengthOfBeam2 / 2 - tm) * 0.5 _
                       + (Ih - 2 * tf) * tw * (LengthOfBeam2 / 2 - tw * 0.5 - tm)

                Line = SectionName & " = " & Mass.ToString.Replace(",", ".") & "," & LengthOfBeam.ToString.Replace(",", ".") & "," &
                    Ih.ToString.Replace(",", ".") & "," & LengthOfBeam2.ToString.Replace(",", ".") & "," & tw.ToString.Replace(",", ".") & "," &
                    tf.ToString.Replace(",", ".") & "," & Area.ToString.Replace(",", ".") & "," & Iyz.ToString.Replace(",", ".") & "," &
                    Izz.ToString.Replace(",", ".") & "," & Iyy.ToString.Replace(",", ".") & "," & Iw.ToString.Replace(",", ".") & "," &
                    Xc.ToString.Replace(",", ".") & "," & Xt.ToString.Replace(",", ".") & "," & Yt.ToString.Replace(",", ".") & "," &
                    Yc.ToString.Replace(",", ".") & "," & Qyz.ToString.Replace(",", ".") & "," & QzZ.ToString.Replace(",", ".") & "," &
                    height.ToString.Replace(",", ".")
            End If
            If SubtypeSteel = AvailableSectionSubTypesSteel.WeldedIBeam Then
                'WeldedIBeam

                Group = "I, Welded"

                Ih = StringToDouble(TextBox_I_h.Text) / 1000
                LengthOfBeam2 = StringToDouble(TextBox_I_w.Text) / 1000
                tw = StringToDouble(TextBox_I_tw.Text) / 1000
                tf = StringToDouble(TextBox_I_tf.Text) / 1000

                If Ih <= 0 Or LengthOfBeam2 <= 0 Or tw >= LengthOfBeam2 Or tf > Ih / 2 Then
                End If

                Area = 2 * LengthOfBeam2 * tf + (Ih - 2 * tf) * tw
                Izz = LengthOfBeam2 * tf ^ 3 / 12 + tf * LengthOfBeam2 * (Ih / 2 - tf * 0.5) ^ 2 + LengthOfBeam2 * tf ^ 3 / 12 + tf * LengthOfBeam2 * (Ih / 2 - tf * 0.5) ^ 2 + tw * (Ih - 2 * tf) ^ 3 / 12
                ' There are no parallel-axis terms here, because the web and both flanges are
                ' centred on the vertical axis.
                Iyy = tw ^ 3 * Ih / 12 + 2 * (LengthOfBeam2 ^ 3 * tf / 12)
                Dim hm As Double = Ih - tf
                Iyz = (2 * LengthOfBeam2 * tf ^ 3 + hm * tw ^ 3) / 3
                ' With hm = Ih − tf, the example gives 0.29²·0.15³·0.01/24 ≈ 1.18e-7.
                Iw = hm ^ 2 * LengthOfBeam2 ^ 3 * tf / 24
                Yc = Ih / 2
                Yt = Ih / 2
                Xt = LengthOfBeam2 / 2
                Xc = LengthOfBeam2 / 2

                Mass = (Area) * 7900
                ' Sum of all plate edges: two outer flange faces, two inner flange faces less the
                ' web, both web sides, and four flange tips.
                LengthOfBeam = 2 * LengthOfBeam2 + 2 * (LengthOfBeam2 - tw) + 2 * (Ih - 2 * tf) + 4 * tf
                height = 0

                Qyz = (tf * LengthOfBeam2 * (Ih / 2 - tf / 2) + tw * (Ih / 2 - tf) * (Ih / 2 - tf) * 0.5) * 2

                QzZ = (tf * LengthOfBeam2 * 0.5 * (LengthOfBeam2 / 4) * 2 + tw * 0.5 * (Ih - 2 * tf) * 0.25 * tw) * 2

                Line = SectionName & " = " & Mass.ToString.Replace(",", ".") & "," & LengthOfBeam.ToString.Replace(",", ".") & "," &
                    Ih.ToString.Replace(",", ".") & "," & LengthOfBeam2.ToString.Replace(",", ".") & "," & tw.ToString.Replace(",", ".") & "," &
                    tf.ToString.Replace(",", ".") & "," & Area.ToString.Replace(",", ".") & "," & Iyz.ToString.Replace(",", ".") & "," &
                    Izz.ToString.Replace(",", ".") & "," & Iyy.ToString.Replace(",", ".") & "," & Iw.ToString.Replace(",", ".") & "," &
                    Xc.ToString.Replace(",", ".") & "," & Xt.ToString.Replace(",", ".") & "," & Yt.ToString.Replace(",", ".") & "," &
                    Yc.ToString.Replace(",", ".") & "," & Qyz.ToString.Replace(",", ".") & "," & QzZ.ToString.Replace(",", ".") & "," &
                    height.ToString.Replace(",", ".")

            End If


            ' Box with top flange width LengthOfBeam2 from Box_wt, lower flange B from Box_wl, and
            ' StraightBitOfWeb from Box_g, the offset of each web from the top flange edge.
            If SubtypeSteel = AvailableSectionSubTypesSteel.WeldedBox Then
                'WeldedBox
                Group = "Box, Welded"

                'Se sektion 2.10
                Ih = StringToDouble(TextBox_Box_h.Text) / 1000
                LengthOfBeam2 = StringToDouble(TextBox_Box_wt.Text) / 1000
                tw = StringToDouble(TextBox_box_tw.Text) / 1000
                B = StringToDouble(TextBox_Box_wl.Text) / 1000
                tf = StringToDouble(TextBox_Box_tf.Text) / 1000
                StraightBitOfWeb = StringToDouble(TextBox_Box_g.Text) / 1000

                ' Sum of plate edges. The last bracket adds the extra overhang of the lower flange
                ' beyond the top flange.
                LengthOfBeam = LengthOfBeam2 + tf * 4 + B + (Ih - tf * 2) * 2 + StraightBitOfWeb + StraightBitOfWeb + (B - LengthOfBeam2 + StraightBitOfWeb + StraightBitOfWeb)

                If Ih <= 0 Or LengthOfBeam2 <= 0 Or tw >= LengthOfBeam2 / 2 Or tf > Ih / 2 Or StraightBitOfWeb <= 0 Or StraightBitOfWeb >= LengthOfBeam2 * 0.5 - tw Or B < LengthOfBeam2 Then
                End If

                Area = tf * LengthOfBeam2 + tf * B + 2 * (Ih - 2 * tf) * tw

                ' Yt is the centroid measured from the top face: top flange at tf/2, lower flange
                ' at Ih − tf/2, both webs at mid-height. When B equals LengthOfBeam2 the flanges
                ' balance and Yt = Ih/2.
                Yt = (LengthOfBeam2 * tf * (tf / 2) + B * tf * (Ih - tf * 0.5) + (2 * (tw * (Ih - 2 * tf))) * (Ih / 2)) / Area
                Yc = Ih - Yt

                Dim MaxWidth As Double
                ' The wider flange sets the horizontal extreme-fibre distance, which is used for
                ' both Xc and Xt.
                If B >= LengthOfBeam2 Then
                    MaxWidth = B
                Else
                    MaxWidth = LengthOfBeam2
                End If

                Xc = MaxWidth / 2
                Xt = MaxWidth / 2

                ' Parallel axis sum about Yt. The web term appears twice, once for each web.
                Izz = (LengthOfBeam2 * tf ^ 3 / 12 + LengthOfBeam2 * tf * (Yt - 0.5 * tf) ^ 2 + B * tf ^ 3 / 12 + B * tf * (Yc - 0.5 * tf) ^ 2 + tw * (Ih - 2 * tf) ^ 3 / 12 + tw * (Ih - 2 * tf) * (Ih * 0.5 - Yt) ^ 2 + tw * (Ih - 2 * tf) ^ 3 / 12 + tw * (Ih - 2 * tf) * (Ih * 0.5 - Yt) ^ 2)

                ' Each web sits half the top width, less the gap and half the web thickness, from
                ' the centre line. Both webs are counted.
                Iyy = (tf * LengthOfBeam2 ^ 3 / 12 + tf * B ^ 3 / 12 + (Ih - 2 * tf) * tw ^ 3 / 12 + (Ih - 2 * tf) * tw * (LengthOfBeam2 * 0.5 - StraightBitOfWeb - tw * 0.5) ^ 2 + (Ih - 2 * tf) * tw ^ 3 / 12 + (Ih - 2 * tf) * tw * (LengthOfBeam2 * 0.5 - StraightBitOfWeb - tw * 0.5) ^ 2)

                ' Av, Sw and Su all use the closed cell bounded by the web mid-lines (top width
                ' less two gaps and tw) and the flange mid-lines (Ih − tf). Su is the
                ' length-weighted mean wall thickness around that cell, and Iyz = 4·Av²·Su/Sw.
                Dim Av As Double = (LengthOfBeam2 - 2 * StraightBitOfWeb - tw) * (Ih - tf)
                Dim Sw As Double = (LengthOfBeam2 - 2 * StraightBitOfWeb - tw) * 2 + (Ih - tf) * 2
                Dim Su As Double = ((tf * ((LengthOfBeam2 - 2 * StraightBitOfWeb - tw) * 2)) + (tw * (2 * (Ih - tf)))) / ((LengthOfBeam2 - 2 * StraightBitOfWeb - tw) * 2 + 2 * (Ih - tf))
                Iyz = 4 * Av ^ 2 * Su / Sw
                Iw = 0


                Mass = (Area) * 7900

                height = 0
                ' A moves the split point for Qyz in proportion to the difference between the
                ' lower and upper flange areas. It is 0 for equal flanges, which leaves Qyz
                ' symmetric about mid-height.
                Dim A As Double = (B * tf - LengthOfBeam2 * tf) / (4 * tw)
                Qyz = LengthOfBeam2 * tf * (Ih * 0.5 - tf * 0.5 + A) + B * tf * (Ih * 0.5 - tf * 0.5 - A) +
                    (Ih * 0.5 - tf + A) * tw * (Ih * 0.5 - tf + A) * 0.5 + (Ih * 0.5 - tf + A) * tw * (Ih * 0.5 - tf + A) * 0.5 +
                    (Ih * 0.5 - tf - A) * tw * (Ih * 0.5 - tf - A) * 0.5 + (Ih * 0.5 - tf - A) * tw * (Ih * 0.5 - tf - A) * 0.5
                ' Half of each flange plus one web, then doubled for both halves.
                QzZ = LengthOfBeam2 * 0.5 * tf * LengthOfBeam2 * 0.5 * 0.5 + B * 0.5 * tf * B * 0.5 * 0.5 + (Ih - 2 * tf) * tw * (LengthOfBeam2 * 0.5 - StraightBitOfWeb - 0.5 * tw)
                QzZ *= 2

                Line = SectionName & " = " & Mass.ToString.Replace(",", ".") & "," & LengthOfBeam.ToString.Replace(",", ".") & "," &
                    Ih.ToString.Replace(",", ".") & "," & LengthOfBeam2.ToString.Replace(",", ".") & "," & B.ToString.Replace(",", ".") & "," &
                    StraightBitOfWeb.ToString.Replace(",", ".") & "," & tw.ToString.Replace(",", ".") & "," & tf.ToString.Replace(",", ".") & "," &
                    Area.ToString.Replace(",", ".") & "," & Iyz.ToString.Replace(",", ".") & "," & Izz.ToString.Replace(",", ".") & "," &
                    Iyy.ToString.Replace(",", ".") & "," & Iw.ToString.Replace(",", ".") & "," & Xc.ToString.Replace(",", ".") & "," &
                    Xt.ToString.Replace(",", ".") & "," & Yt.ToString.Replace(",", ".") & "," & Yc.ToString.Replace(",", ".") & "," &
                    Qyz.ToString.Replace(",", ".") & "," & QzZ.ToString.Replace(",", ".") & "," & height.ToString.Replace(",", ".")
            End If

            If SubtypeSteel = AvailableSectionSubTypesSteel.ColdformedRHS Then
                'ColdformedRHS
                Group = "RHS, ColdFormed"

                'Se tabell 2.18

                Ih = StringToDouble(TextBox_RHS_h.Text) / 1000
                LengthOfBeam2 = StringToDouble(TextBox_RHS_w.Text) / 1000
                r = StringToDouble(TextBox_RHS_r.Text) / 1000
                tw = StringToDouble(TextBox_RHS_tw.Text) / 1000


                ' Four quarter circles of the outer radius add up to one full circle. The rest is
                ' the straight length of each side, its width or height less 2(r + tw).
                LengthOfBeam = 2 * Math.PI * (r + tw) + 2 * (LengthOfBeam2 - 2 * r - 2 * tw) + 2 * (Ih - 2 * r - 2 * tw)

                If Ih <= 0 Or LengthOfBeam2 <= 0 Or r <= 0 Or tw >= LengthOfBeam2 / 2 + 2 * r Or tw >= Ih / 2 + 2 * r Then
                End If

                tf = tw

                ' Outer rectangle less its rounded-corner waste, minus the inner rectangle less
                ' its own corner waste. Example: 100, 50, 4 and 4 mm give about 0.0049451 −
                ' 0.0038503 ≈ 0.0010948.
                Area = Ih * LengthOfBeam2 - (4 * (r + tw) ^ 2 - Math.PI * (r + tw) ^ 2) - ((Ih - 2 * tw) * (LengthOfBeam2 - 2 * tw) - (4 * r ^ 2 - Math.PI * r ^ 2))

                Yt = Ih / 2
                Yc = Ih / 2
                Xc = LengthOfBeam2 / 2
                Xt = LengthOfBeam2 / 2

                Dim InnerHeight As Double = Ih - tw * 2
                Dim InnerWidth As Double = LengthOfBeam2 - tw * 2
                ' Izz and Iyy treat the tube as a sharp-cornered hollow rectangle and ignore the
                ' corner rounding.
                Izz = LengthOfBeam2 * Ih ^ 3 / 12 - InnerWidth * InnerHeight ^ 3 / 12
                Iyy = Ih * LengthOfBeam2 ^ 3 / 12 - InnerHeight * InnerWidth ^ 3 / 12
                ' rm is the mean of the inner and outer radii. Av and Su take a corner correction
                ' with the same constant factor, and Iyz = 4·Av²·tw/Su.
                Dim rm As Double = (r + (r + tw)) / 2 'medelradie
                Dim Av As Double = (Ih - tw) * (LengthOfBeam2 - tw) - rm ^ 2 * 0.8584073464102069
                Dim Su As Double = (2 * ((Ih - tw) + (LengthOfBeam2 - tw))) - (2 * rm) * 0.8584073464102069
                Iyz = 4 * Av ^ 2 * tw / Su
                Iw = 0

                Mass = (Area) * 7900
                height = 0
                OuterRadius = r + tw
                ' Each half is one wall across the width plus two side strips of height Ih/2 − tw
                ' at half their own length. The result is then doubled, and QzZ does the same with
                ' width and height swapped.
                Qyz = (LengthOfBeam2 * tw * (Ih / 2 - tw * 0.5) + (Ih / 2 - tw) * tw * 2 * ((Ih / 2 - tw) / 2)) * 2
                QzZ = (Ih * tw * (LengthOfBeam2 / 2 - tw * 0.5) + (LengthOfBeam2 / 2 - tw) * tw * 2 * ((LengthOfBeam2 / 2 - tw) / 2)) * 2

                Line = SectionName & " = " & Mass.ToString.Replace(",", ".") & "," & LengthOfBeam.ToString.Replace(",", ".") & "," &
                    Ih.ToString.Replace(",", ".") & "," & LengthOfBeam2.ToString.Replace(",", ".") & "," & tw.ToString.Replace(",", ".") & "," &
                    tf.ToString.Replace(",", ".") & "," & r.ToString.Replace(",", ".") & "," & OuterRadius.ToString.Replace(",", ".") & "," &
                    Area.ToString.Replace(",", ".") & "," & Iyz.ToString.Replace(",", ".") & "," & Izz.ToString.Replace(",", ".") & "," &
                    Iyy.ToString.Replace(",", ".") & "," & Iw.ToString.Replace(",", ".") & "," & Xc.ToString.Replace(",", ".") & "," &
                    Xt.ToString.Replace(",", ".") & "," & Yt.ToString.Replace(",", ".") & "," & Yc.ToString.Replace(",", ".") & "," &
                    Qyz.ToString.Replace(",", ".") & "," & QzZ.ToString.Replace(",", ".") & "," & height.ToString.Replace(",", ".")
            End If

        End If


        ' Timber and concrete share the solid rectangle formulas. Only the fillet value, the mass
        ' factor, the group names and the file differ.
        If SectionType = frmSectionDatabase.MaterialTypes.Timber Then

            'File path:
            szPath &= "UserTimberSections.txt"

            If SubTypeTimber = AvailableSectionSubTypesTimber.Dimensioned Or AvailableSectionSubTypesTimber.Raw Then

                Dim fillet As Double = 0.002 'Instead of using a fillet, we assume that there is a small raw area.

                ' The group header depends on which timber subtype is selected.
                If SubTypeTimber = AvailableSectionSubTypesTimber.Raw Then
                    Group = "User, Raw"
                End If
                If SubTypeTimber = AvailableSectionSubTypesTimber.Dimensioned Then
                    Group = "User, Dimensioned"
                End If


                ' Width and height come from the rectangular box, which concrete also uses.
                LengthOfBeam2 = StringToDouble(TextBox_rectWidth.Text) / 1000
                Ih = StringToDouble(TextBox_RectHeight.Text) / 1000
                If LengthOfBeam2 <= 0 Or Ih <= 2 * fillet Then
                End If
                Area = Ih * LengthOfBeam2
                Izz = LengthOfBeam2 * Ih ^ 3 / 12
                Iyy = LengthOfBeam2 ^ 3 * Ih / 12
                Dim ShortSide, LongSide As Object
                ' The torsion formula needs the longer and shorter sides. Example: 45 by 95 mm
                ' gives LongSide 0.095 and ShortSide 0.045, ratio ≈ 0.474, so Iyz ≈
                ' 0.095·0.045³·0.2343 ≈ 2.03e-6.
                If Ih >= LengthOfBeam2 Then
                    LongSide = Ih
                    ShortSide = LengthOfBeam2
                Else
                    LongSide = LengthOfBeam2
                    ShortSide = Ih
                End If
                Iyz = LongSide * ShortSide ^ 3 * (1 / 3 - 0.21 * (ShortSide / LongSide) * (1 - ShortSide ^ 4 / (12 * LongSide ^ 4)))
                Iw = 0

                Yc = Ih / 2
                Yt = Ih / 2
                Xt = LengthOfBeam2 / 2
                Xc = LengthOfBeam2 / 2

                ' Half the section times lever arm Ih/4, doubled, which equals b·h²/4. For 0.045
                ' by 0.095 that is ≈ 1.015e-4.
                Qyz = Ih / 2 * LengthOfBeam2 * (Ih / 4) * 2

                QzZ = LengthOfBeam2 / 2 * Ih * (LengthOfBeam2 / 4) * 2
                'Woodframe, arbitrary value
                Mass = Area * 400
                ' Outer perimeter of the rectangle.
                LengthOfBeam = Ih * 2 + LengthOfBeam2 * 2
                height = 0

                Line = SectionName & " = " & Mass.ToString.Replace(",", ".") & "," & LengthOfBeam.ToString.Replace(",", ".") & "," &
                    Ih.ToString.Replace(",", ".") & "," & LengthOfBeam2.ToString.Replace(",", ".") & "," & fillet.ToString.Replace(",", ".") & "," &
                    Area.ToString.Replace(",", ".") & "," & Iyz.ToString.Replace(",", ".") & "," & Izz.ToString.Replace(",", ".") & "," &
                    Iyy.ToString.Replace(",", ".") & "," & Iw.ToString.Replace(",", ".") & "," & Xc.ToString.Replace(",", ".") & "," &
                    Xt.ToString.Replace(",", ".") & "," & Yt.ToString.Replace(",", ".") & "," & Yc.ToString.Replace(",", ".") & "," &
                    Qyz.ToString.Replace(",", ".") & "," & QzZ.ToString.Replace(",", ".") & "," & height.ToString.Replace(",", ".")

            End If


        End If


        If SectionType = frmSectionDatabase.MaterialTypes.Concrete Then

            'File path:
            szPath &= "UserConcreteSections.txt"

            If SubtypeConcrete = AvailableSectionSubTypesConcrete.Rectangle Then
                ' Concrete uses the timber rectangle formulas with a larger fillet of 0.015 and a
                ' mass factor of 2500.
                Dim fillet As Double = 0.015 'Instead of using a fillet, we assume that there is a small raw area.
                Group = "User, Rectangular"


                LengthOfBeam2 = StringToDouble(TextBox_rectWidth.Text) / 1000
                Ih = StringToDouble(TextBox_RectHeight.Text) / 1000
                If LengthOfBeam2 <= 0 Or Ih <= 2 * fillet Then
                End If
                Area = Ih * LengthOfBeam2
                Izz = LengthOfBeam2 * Ih ^ 3 / 12
                Iyy = LengthOfBeam2 ^ 3 * Ih / 12
                Dim ShortSide, LongSide As Object
                If Ih >= LengthOfBeam2 Then
                    LongSide = Ih
                    ShortSide = LengthOfBeam2
                Else
                    LongSide = LengthOfBeam2
                    ShortSide = Ih
                End If
                Iyz = LongSide * ShortSide ^ 3 * (1 / 3 - 0.21 * (ShortSide / LongSide) * (1 - ShortSide ^ 4 / (12 * LongSide ^ 4)))


                Iw = 0
                Yc = Ih / 2
                Yt = Ih / 2
                Xt = LengthOfBeam2 / 2
                Xc = LengthOfBeam2 / 2


                Qyz = Ih / 2 * LengthOfBeam2 * (Ih / 4) * 2

                QzZ = LengthOfBeam2 / 2 * Ih * (LengthOfBeam2 / 4) * 2

                Mass = Area * 2500
                LengthOfBeam = Ih * 2 + LengthOfBeam2 * 2
                height = 0

                Line = SectionName & " = " & Mass.ToString.Replace(",", ".") & "," & LengthOfBeam.ToString.Replace(",", ".") & "," &
                    Ih.ToString.Replace(",", ".") & "," & LengthOfBeam2.ToString.Replace(",", ".") & "," & fillet.ToString.Replace(",", ".") & "," &
                    Area.ToString.Replace(",", ".") & "," & Iyz.ToString.Replace(",", ".") & "," & Izz.ToString.Replace(",", ".") & "," &
                    Iyy.ToString.Replace(",", ".") & "," & Iw.ToString.Replace(",", ".") & "," & Xc.ToString.Replace(",", ".") & "," &
                    Xt.ToString.Replace(",", ".") & "," & Yt.ToString.Replace(",", ".") & "," & Yc.ToString.Replace(",", ".") & "," &
                    Qyz.ToString.Replace(",", ".") & "," & QzZ.ToString.Replace(",", ".") & "," & height.ToString.Replace(",", ".")

            End If

        End If

        ' Group, set by the branch above, picks the header the line goes under. The returned flag
        ' is not used here.
        WriteSectiontoFile(szPath, Group, SectionName, Line)

    End Sub
    ''' <summary>
    ''' Reads the whole file, finds the "[SectionGroupName]" header, and inserts Line at the group's
    ''' first data line, or after the scan through a group with no data lines. The file must already
    ''' exist, since ReadAllLines raises an exception otherwise. If no header matches,
    ''' LineNumberToInsertAt stays 0 and the line goes at the top of the file.
    ''' </summary>
    Function WriteSectiontoFile(Path As String, SectionGroupName As String, ByVal Name As String, ByVal Line As String) As Boolean
        Dim LineNumberToInsertAt As Integer = 0
        Dim oLines() As String = File.ReadAllLines(Path)
        Dim Existing As Boolean

        Dim i As Integer = 0
        Dim Found As Boolean = False
        ' Example: lines "[C, Welded]", "A = ..", "B = ..", "[I, Welded]", "X = ..". For group "C,
        ' Welded", index 1 is the first data line, so the insert point is 1, and the scan stops at
        ' the next header (3). "[I, Welded]" is then skipped to the end, and the new line lands at
        ' index 1, first in its group.
        While i < oLines.Length
            If oLines(i).StartsWith("[") Then

                If "[" & SectionGroupName & "]" = oLines(i) Then
                    Do
                        i += 1
                        If i >= oLines.Length Then Exit Do
                        ' Comments, icon lines and other non-data lines inside the group are
                        ' stepped over without setting the insert point.
                        If IsSectionLine(oLines(i)) Then
                            If LineNumberToInsertAt = 0 Then
                                LineNumberToInsertAt = i
                            End If


                            ' The match is on the whole name before "=". When any match is found
                            ' the file is left untouched, the dialog stays open and True is
                            ' returned.
                            If oLines(i).Split("="c)(0).Trim() = Name.Trim() Then
                                Existing = True

                            End If
                            Found = True
                        End If

                    Loop Until oLines(i).StartsWith("[") Or i >= oLines.Length - 1

                    ' For a group with no data lines, the insert point is where the scan stopped:
                    ' the next header, or the last line of the file.
                    If Not Found Then
                        LineNumberToInsertAt = i
                    End If
                    If i = LineNumberToInsertAt = oLines.Length Then
                        LineNumberToInsertAt -= 1
                    End If
                Else

                    ' Steps over another group up to its next header.
                    Do
                        i += 1
                    Loop Until i >= oLines.Length OrElse oLines(i).StartsWith("[")


                End If
            Else
                i += 1
            End If

        End While

        If Existing = False Then
            ' An upper bound of oLines.Length gives one slot more than the file has lines, which
            ' holds the new entry.
            Dim p(oLines.Length) As String
            Dim j As Integer = 0
            ' Copies the lines before the insert point, places Line, then shifts the remaining
            ' lines down by one.
            While j <> LineNumberToInsertAt
                p(j) = oLines(j)
                j += 1
            End While
            p(j) = Line
            j += 1
            While j <> p.Length
                p(j) = oLines(j - 1)
                j += 1
            End While

            ' Rewrites the whole file with the longer array, then closes the dialog. This happens
            ' only when the name is new.
            File.WriteAllLines(Path, p)
            Me.Close()

        End If

        Return Existing
    End Function
    ''' <summary>
    ''' Casts the list index into the subtype field of the current material, then refreshes the
    ''' dimension box. It runs again each time UpdateSubtypeNames selects entry 0.
    ''' </summary>
    Private Sub ComboBox_SubType_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles ComboBox_SubType.SelectedIndexChanged
        If SectionType = frmSectionDatabase.MaterialTypes.Concrete Then
            SubtypeConcrete = ComboBox_SubType.SelectedIndex
        End If
        If SectionType = frmSectionDatabase.MaterialTypes.Steel Then
            SubtypeSteel = ComboBox_SubType.SelectedIndex
        End If
        If SectionType = frmSectionDatabase.MaterialTypes.Timber Then
            SubTypeTimber = ComboBox_SubType.SelectedIndex
        End If
        UpdateDimensionsGroupBox()
    End Sub

    ''' <summary>
    ''' A data line has an "=" and a key that is not one of the reserved keys below. Lines with no
    ''' "=", such as "[Group]" headers, reach the end without a Return, so Visual Basic returns the
    ''' default False.
    ''' </summary>
    Private Function IsSectionLine(ByVal szLine As String) As Boolean
        'Return true if this is a line with data
        'Return false if it is info lines that should be skipped, such as comments, graphic information lines etc.
        If szLine.StartsWith("#") Then
            Return False
        End If

        'All lines in all languages contain a '=' identifier.
        Dim SplitLine() As String = szLine.Split(New Char() {"="c})

        'If the array contains zero or one elements, there is no '=' and it is not a parameter line.
        If SplitLine.GetUpperBound(0) > 0 Then
            Dim szFirstWord As String = SplitLine(0)
            szFirstWord = szFirstWord.Trim()

            ' Reserved keys that hold group metadata rather than a section are reported as
            ' non-data.
            If szFirstWord = "Icon16x16" Then
                Return False
            ElseIf szFirstWord = "Icon32x32" Then
                Return False
            ElseIf szFirstWord = "Parameters" Then
                Return False
            ElseIf szFirstWord = "Descriptions" Then
                Return False
            ElseIf szFirstWord = "Shapefile" Then
                Return False
            ElseIf szFirstWord = "SectionType" Then
                Return False
            Else
                Return True
            End If

        End If
    End Function

    Private Sub PictureBox6_Click(sender As Object, e As EventArgs)

    End Sub
End Class
