''' <summary>
''' Displays the deformation results of one structural node. For the load combination currently
''' chosen in the owning StaticsUI, it shows the six degree-of-freedom values. Across every stored
''' combination, it shows for each degree of freedom the value with the largest magnitude and the
''' one with the smallest, each with that combination's number. The caller assigns UIControl and
''' Node, then UpdateControl reads the node's per-combination deformation rows plus the UI's design
''' code and combination index, and writes everything into the designer labels. UpdateLanguage
''' refreshes the captions and is run from UpdateControl, which the Load event triggers.
''' </summary>
Public Class ResultsNode
    Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.AutoScroll = True
    End Sub


    '==================================================================
    '   Properties
    '==================================================================
    Public Property UIControl() As StaticsUI
        Get
            Return m_oUIControl
        End Get

        Set(ByVal NewUIControl As StaticsUI)
            m_oUIControl = NewUIControl
        End Set
    End Property
    ''' <summary>
    ''' Held as Object although the property is typed StaticsUI, so the getter converts it on each
    ''' read; every method here that touches UIControl expects it to be assigned.
    ''' </summary>
    Private m_oUIControl As Object = Nothing

    'Node Property
    Public Property Node() As JalmeTra.clsNode
        Get
            Return m_oNode
        End Get

        Set(ByVal NewNode As JalmeTra.clsNode)
            m_oNode = NewNode
        End Set
    End Property
    ''' <summary>
    ''' Stays Nothing until the caller assigns a node, and while it is Nothing UpdateControl does
    ''' nothing at all, not even refreshing the captions.
    ''' </summary>
    Private m_oNode As JalmeTra.clsNode = Nothing

    '==================================================================
    '   Methods
    '==================================================================
    Public Sub UpdateControl()
        ' Everything below, including UpdateLanguage, reads UIControl, so once a node is set the
        ' UI control must be set too, or the first access fails.
        If Not m_oNode Is Nothing Then
            Me.Label_Name.Text = m_oNode.Name


            'Update language dependant components
            Me.UpdateLanguage()

            'Update selected combination
            Me.Label_TranslationXmaxLocal.Text = _
                String.Format("{0:0.000000}", m_oNode.GetDofDeformation(0, UIControl.CombinationNumber) * 1000) + " mm"

            ' Indices 0 to 2 are the X, Y and Z translations, scaled by 1000 to read as
            ' millimetres, so 0.0012345 reads "1.234500 mm".
            Me.Label_TranslationYmaxLocal.Text = _
            String.Format("{0:0.000000}", m_oNode.GetDofDeformation(1, UIControl.CombinationNumber) * 1000) + " mm"

            Me.Label_TranslationZmaxLocal.Text = _
            String.Format("{0:0.000000}", m_oNode.GetDofDeformation(2, UIControl.CombinationNumber) * 1000) + " mm"

            ' Indices 3 to 5 are rotations, shown in radians and, via 360·r/(2π), in degrees, with
            ' GetDofDeformation called twice; 0.01 rad appears as "0.010000 rad = 0.572958 deg".
            Me.Label_RotationXmaxLocal.Text = _
            String.Format("{0:0.000000}", m_oNode.GetDofDeformation(3, UIControl.CombinationNumber)) + " rad" _
            + " = " + String.Format("{0:0.000000}", 360.0 * m_oNode.GetDofDeformation(3, UIControl.CombinationNumber) / (2 * Math.PI)) + " deg"

            Me.Label_RotationYmaxLocal.Text = _
            String.Format("{0:0.000000}", m_oNode.GetDofDeformation(4, UIControl.CombinationNumber)) + " rad" _
            + " = " + String.Format("{0:0.000000}", 360.0 * m_oNode.GetDofDeformation(4, UIControl.CombinationNumber) / (2 * Math.PI)) + " deg"

            Me.Label_RotationZmaxLocal.Text = _
            String.Format("{0:0.000000}", m_oNode.GetDofDeformation(5, UIControl.CombinationNumber)) + " rad" _
            + " = " + String.Format("{0:0.000000}", 360.0 * m_oNode.GetDofDeformation(5, UIControl.CombinationNumber) / (2 * Math.PI)) + " deg"

            ' CombinationNumber serves both as the combination argument of GetDofDeformation and
            ' as the index into LoadCombinations, so both must count combinations in the same
            ' order.
            Me.Label_selectedC.Text = UIControl.DesignCode.LoadCombinations(UIControl.CombinationNumber).Nr & ": " & UIControl.DesignCode.LoadCombinations(UIControl.CombinationNumber).Name

            'Update All Combinations list
            Dim AllMinMax_TX As Double = 0.0, AllMinMax_TY As Double = 0.0, AllMinMax_TZ As Double = 0.0
            ' AllMinMax_* keeps the signed value with the largest magnitude and AllMin_* the
            ' signed value with the smallest magnitude, one of each per degree of freedom.
            Dim AllMin_TX As Double = 0.0, AllMin_TY As Double = 0.0, AllMin_TZ As Double = 0.0

            'Variables to assign values only once
            Dim bAssignTX As Boolean = False, bAssignTY As Boolean = False, bAssignTZ As Boolean = False
            ' Each flag lets its seeding block in the loop fire only on the first row, so the
            ' first combination becomes the starting maximum and minimum instead of 0.0, which as
            ' a minimum could never be undercut.
            Dim bAssignTXmin As Boolean = False, bAssignTYmin As Boolean = False, bAssignTZmin As Boolean = False

            Dim TXMax_ComboIdx As Integer = 0, TYMax_ComboIdx As Integer = 0, TZMax_ComboIdx As Integer = 0
            Dim TXMin_ComboIdx As Integer = 0, TYMin_ComboIdx As Integer = 0, TZMin_ComboIdx As Integer = 0

            Dim AllMinMax_RX As Double = 0.0, AllMinMax_RY As Double = 0.0, AllMinMax_RZ As Double = 0.0
            Dim AllMin_RX As Double = 0.0, AllMin_RY As Double = 0.0, AllMin_RZ As Double = 0.0

            Dim bAssignRX As Boolean = False, bAssignRY As Boolean = False, bAssignRZ As Boolean = False
            Dim bAssignRXmin As Boolean = False, bAssignRYmin As Boolean = False, bAssignRZmin As Boolean = False

            Dim RXMax_ComboIdx As Integer = 0, RYMax_ComboIdx As Integer = 0, RZMax_ComboIdx As Integer = 0
            Dim RXMin_ComboIdx As Integer = 0, RYMin_ComboIdx As Integer = 0, RZMin_ComboIdx As Integer = 0
            ' Position of the current row in DofDeformations, later used directly as the index
            ' into LoadCombinations, so the rows must be stored in combination order.
            Dim tmp_ComboIdx As Integer = 0

            ' When DofDeformations is empty the loop is skipped, all values stay 0.0 and every
            ' combination label reads entry 0 of LoadCombinations.
            For Each daDof As Double() In m_oNode.DofDeformations
                If Not bAssignTX Then
                    AllMinMax_TX = daDof(0)
                    TXMax_ComboIdx = tmp_ComboIdx
                    bAssignTX = True
                End If

                If Not bAssignTY Then
                    AllMinMax_TY = daDof(1)
                    TYMax_ComboIdx = tmp_ComboIdx
                    bAssignTY = True
                End If

                If Not bAssignTZ Then
                    AllMinMax_TZ = daDof(2)
                    TZMax_ComboIdx = tmp_ComboIdx
                    bAssignTZ = True
                End If

                If Not bAssignRX Then
                    AllMinMax_RX = daDof(3)
                    RXMax_ComboIdx = tmp_ComboIdx
                    bAssignRX = True
                End If

                If Not bAssignRY Then
                    AllMinMax_RY = daDof(4)
                    RYMax_ComboIdx = tmp_ComboIdx
                    bAssignRY = True
                End If

                If Not bAssignRZ Then
                    AllMinMax_RZ = daDof(5)
                    RZMax_ComboIdx = tmp_ComboIdx
                    bAssignRZ = True
                End If

                'For Minimum values
                If Not bAssignTXmin Then
                    AllMin_TX = daDof(0)
                    TXMin_ComboIdx = tmp_ComboIdx
                    bAssignTXmin = True
                End If

                If Not bAssignTYmin Then
                    AllMin_TY = daDof(1)
                    TYMin_ComboIdx = tmp_ComboIdx
                    bAssignTYmin = True
                End If

                If Not bAssignTZmin Then
                    AllMin_TZ = daDof(2)
                    TZMin_ComboIdx = tmp_ComboIdx
                    bAssignTZmin = True
                End If

                If Not bAssignRXmin Then
                    AllMin_RX = daDof(3)
                    RXMin_ComboIdx = tmp_ComboIdx
                    bAssignRXmin = True
                End If

                If Not bAssignRYmin Then
                    AllMin_RY = daDof(4)
                    RYMin_ComboIdx = tmp_ComboIdx
                    bAssignRYmin = True
                End If

                If Not bAssignRZmin Then
                    AllMin_RZ = daDof(5)
                    RZMin_ComboIdx = tmp_ComboIdx
                    bAssignRZmin = True
                End If


                ' Strict comparison keeps the earliest combination on ties, and the sign of the
                ' winner is kept for display. For TX rows 0.002, -0.005, 0.001, the seed gives
                ' 0.002 at index 0 and row 1 replaces it with -0.005, so the maximum reads "-5.000
                ' mm" at index 1.
                If Math.Abs(daDof(0)) > Math.Abs(AllMinMax_TX) Then
                    AllMinMax_TX = daDof(0)
                    TXMax_ComboIdx = tmp_ComboIdx
                End If
                If Math.Abs(daDof(1)) > Math.Abs(AllMinMax_TY) Then
                    AllMinMax_TY = daDof(1)
                    TYMax_ComboIdx = tmp_ComboIdx
                End If
                If Math.Abs(daDof(2)) > Math.Abs(AllMinMax_TZ) Then
                    AllMinMax_TZ = daDof(2)
                    TZMax_ComboIdx = tmp_ComboIdx
                End If
                If Math.Abs(daDof(3)) > Math.Abs(AllMinMax_RX) Then
                    AllMinMax_RX = daDof(3)
                    RXMax_ComboIdx = tmp_ComboIdx
                End If
                If Math.Abs(daDof(4)) > Math.Abs(AllMinMax_RY) Then
                    AllMinMax_RY = daDof(4)
                    RYMax_ComboIdx = tmp_ComboIdx
                End If
                If Math.Abs(daDof(5)) > Math.Abs(AllMinMax_RZ) Then
                    AllMinMax_RZ = daDof(5)
                    RZMax_ComboIdx = tmp_ComboIdx
                End If

                ' With the same rows the minimum seed 0.002 survives row 1, then row 2's 0.001 is
                ' smaller in magnitude, so the minimum reads "1.000 mm" at index 2. On the first
                ' row both comparisons see equal values and change nothing.
                If Math.Abs(daDof(0)) < Math.Abs(AllMin_TX) Then
                    AllMin_TX = daDof(0)
                    TXMin_ComboIdx = tmp_ComboIdx
                End If
                If Math.Abs(daDof(1)) < Math.Abs(AllMin_TY) Then
                    AllMin_TY = daDof(1)
                    TYMin_ComboIdx = tmp_ComboIdx
                End If
                If Math.Abs(daDof(2)) < Math.Abs(AllMin_TZ) Then
                    AllMin_TZ = daDof(2)
                    TZMin_ComboIdx = tmp_ComboIdx
                End If
                If Math.Abs(daDof(3)) < Math.Abs(AllMin_RX) Then
                    AllMin_RX = daDof(3)
                    RXMin_ComboIdx = tmp_ComboIdx
                End If
                If Math.Abs(daDof(4)) < Math.Abs(AllMin_RY) Then
                    AllMin_RY = daDof(4)
                    RYMin_ComboIdx = tmp_ComboIdx
                End If
                If Math.Abs(daDof(5)) < Math.Abs(AllMin_RZ) Then
                    AllMin_RZ = daDof(5)
                    RZMin_ComboIdx = tmp_ComboIdx
                End If

                ' Advanced only after all twelve comparisons, so every update from one row records
                ' the same index.
                tmp_ComboIdx += 1
            Next
            ' The all-combinations summary uses three decimals instead of six, and rotations below
            ' appear only in radians, without the degree conversion used for the selected
            ' combination.
            Me.Label_TranslationXmax.Text = String.Format("{0:0.000}", AllMinMax_TX * 1000) + " mm"
            Me.Label_TranslationYmax.Text = String.Format("{0:0.000}", AllMinMax_TY * 1000) + " mm"
            Me.Label_TranslationZmax.Text = String.Format("{0:0.000}", AllMinMax_TZ * 1000) + " mm"
            ' Only the combination's Nr is shown here, not its name as for the selected
            ' combination.
            Me.Label_TranslationXmaxC.Text = UIControl.DesignCode.LoadCombinations(TXMax_ComboIdx).Nr
            Me.Label_TranslationYmaxC.Text = UIControl.DesignCode.LoadCombinations(TYMax_ComboIdx).Nr
            Me.Label_TranslationZmaxC.Text = UIControl.DesignCode.LoadCombinations(TZMax_ComboIdx).Nr

            Me.Label_RotationXmax.Text = String.Format("{0:0.000}", AllMinMax_RX) + " rad"
            Me.Label_RotationYmax.Text = String.Format("{0:0.000}", AllMinMax_RY) + " rad"
            Me.Label_RotationZmax.Text = String.Format("{0:0.000}", AllMinMax_RZ) + " rad"
            Me.Label_RotationXmaxC.Text = UIControl.DesignCode.LoadCombinations(RXMax_ComboIdx).Nr
            Me.Label_RotationYmaxC.Text = UIControl.DesignCode.LoadCombinations(RYMax_ComboIdx).Nr
            Me.Label_RotationZmaxC.Text = UIControl.DesignCode.LoadCombinations(RZMax_ComboIdx).Nr

            Me.Label_TranslationXmin.Text = String.Format("{0:0.000}", AllMin_TX * 1000) + " mm"
            Me.Label_TranslationYmin.Text = String.Format("{0:0.000}", AllMin_TY * 1000) + " mm"
            Me.Label_TranslationZmin.Text = String.Format("{0:0.000}", AllMin_TZ * 1000) + " mm"
            Me.Label_TranslationXminC.Text = UIControl.DesignCode.LoadCombinations(TXMin_ComboIdx).Nr
            Me.Label_TranslationYminC.Text = UIControl.DesignCode.LoadCombinations(TYMin_ComboIdx).Nr
            Me.Label_TranslationZminC.Text = UIControl.DesignCode.LoadCombinations(TZMin_ComboIdx).Nr

            Me.Label_RotationXmin.Text = String.Format("{0:0.000}", AllMin_RX) + " rad"
            Me.Label_RotationYmin.Text = String.Format("{0:0.000}", AllMin_RY) + " rad"
            Me.Label_RotationZmin.Text = String.Format("{0:0.000}", AllMin_RZ) + " rad"
            Me.Label_RotationXminC.Text = UIControl.DesignCode.LoadCombinations(RXMin_ComboIdx).Nr
            Me.Label_RotationYminC.Text = UIControl.DesignCode.LoadCombinations(RYMin_ComboIdx).Nr
            Me.Label_RotationZminC.Text = UIControl.DesignCode.LoadCombinations(RZMin_ComboIdx).Nr
        End If
    End Sub

    ''' <summary>
    ''' Reads UIControl.oLanguage directly, so UIControl must be assigned; the numbers passed to
    ''' GiveLine pick the caption lines from that object.
    ''' </summary>
    Public Sub UpdateLanguage()
        Me.Label_Node.Text = UIControl.oLanguage.GiveLine(211)
        Me.GroupBox_AllCombinations.Text = UIControl.oLanguage.GiveLine(212)
        Me.GroupBox_selected_Case.Text = UIControl.oLanguage.GiveLine(215)
        Me.Label_CombinationName.Text = UIControl.oLanguage.GiveLine(216)
        Me.Label_Max.Text = UIControl.oLanguage.GiveLine(213)
        Me.Label_Min.Text = UIControl.oLanguage.GiveLine(214)
    End Sub

    '==================================================================
    '   Event handlers
    '==================================================================
    Private Sub ResultsNode_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Fills the labels when the control first loads; if Node is still Nothing then, nothing is
        ' filled, and the caller must call UpdateControl after assigning it.
        Me.UpdateControl()
    End Sub
End Class
