' Displays the reactions of one support in a scrolling user control. For the selected load
' combination it shows each reaction component. Across all combinations it shows, per force and
' moment component, the signed value with the largest and the smallest magnitude, together with
' the number of the combination it came from. The host assigns UIControl and Support and then
' calls UpdateControl, which also runs on Load and refreshes the captions through UpdateLanguage.
' Everything else is read through UIControl: its validity flag, the selected combination index,
' the design code's combination list and the language table.
Imports JalmeTra

Public Class ResultsSupport
    ''' <summary>
    ''' Declared as Object but written and read only through the StaticsUI-typed UIControl property.
    ''' It must be set before the control loads, because the Load handler reaches it through
    ''' UpdateControl.
    ''' </summary>
    Private _oUIControl As Object = Nothing
    ''' <summary>
    ''' The support whose reactions are shown; while it is Nothing, UpdateControl leaves every label
    ''' unchanged.
    ''' </summary>
    Private _oSupport As clsSupport = Nothing

    Public Sub New()
        InitializeComponent()
        ' Lets the control scroll when its labels do not fit its size.
        AutoScroll = True
    End Sub

    Public Property UIControl() As StaticsUI
        Get
            Return _oUIControl
        End Get
        Set(ByVal Value As StaticsUI)
            _oUIControl = Value
        End Set
    End Property

    Public Property Support() As clsSupport
        Get
            Return _oSupport
        End Get
        Set(ByVal Value As clsSupport)
            _oSupport = Value
        End Set
    End Property

    ''' <summary>
    ''' Does nothing unless UIControl reports valid results and a support is set, and UIControl
    ''' itself must not be Nothing here. Reaction components 0 to 2 are forces and 3 to 5 are
    ''' moments, and each is shown divided by 1000.
    ''' </summary>
    Public Sub UpdateControl()
        'Zet alle grenzen op nul
        'Alleen als er data is
        If UIControl.ResultsAreValid Then
            If Not _oSupport Is Nothing Then
                Label_Name.Text = _oSupport.Name

                Call UpdateLanguage()

                'Een Samenvatting tonen van de steun condities
                Label_ForceX.Text = String.Format("{0:0.0000}", _oSupport.GetReactionForce(0, UIControl.CombinationNumber) / 1000) & " kN"
                Label_ForceY.Text = String.Format("{0:0.0000}", _oSupport.GetReactionForce(1, UIControl.CombinationNumber) / 1000) & " kN"
                Label_ForceZ.Text = String.Format("{0:0.0000}", _oSupport.GetReactionForce(2, UIControl.CombinationNumber) / 1000) & " kN"

                Label_MomentX.Text = String.Format("{0:0.0000}", _oSupport.GetReactionForce(3, UIControl.CombinationNumber) / 1000) & " kNm"
                Label_MomentY.Text = String.Format("{0:0.0000}", _oSupport.GetReactionForce(4, UIControl.CombinationNumber) / 1000) & " kNm"
                Label_MomentZ.Text = String.Format("{0:0.0000}", _oSupport.GetReactionForce(5, UIControl.CombinationNumber) / 1000) & " kNm"

                'Detail tonen
                Label_selectedC.Text = UIControl.DesignCode.LoadCombinations.Item(UIControl.CombinationNumber).Nr & ": " & UIControl.DesignCode.LoadCombinations.Item(UIControl.CombinationNumber).Name
                'Het uitzoeken van de krachten
                Dim unForceXmax As Double = 0.0#
                Dim unForceYmax As Double = 0.0#
                Dim unForceZmax As Double = 0.0#
                Dim unForceXmin As Double = 0.0#
                Dim unForceYmin As Double = 0.0#
                Dim unForceZmin As Double = 0.0#

                Dim bForceXmax As Boolean = False
                Dim bForceYmax As Boolean = False
                Dim bForceZmax As Boolean = False
                Dim bForceXmin As Boolean = False
                Dim bForceYmin As Boolean = False
                Dim bForceZmin As Boolean = False

                Dim nForceXmax As Int32 = 0
                Dim nForceYmax As Int32 = 0
                Dim nForceZmax As Int32 = 0
                Dim nForceXmin As Int32 = 0
                Dim nForceYmin As Int32 = 0
                Dim nForceZmin As Int32 = 0

                Dim unMomentXmax As Double = 0.0#
                Dim unMomentYmax As Double = 0.0#
                Dim unMomentZmax As Double = 0.0#
                Dim unMomentXmin As Double = 0.0#
                Dim unMomentYmin As Double = 0.0#
                Dim unMomentZmin As Double = 0.0#

                Dim bMomentXmax As Boolean = False
                Dim bMomentYmax As Boolean = False
                Dim bMomentZmax As Boolean = False
                Dim bMomentXmin As Boolean = False
                Dim bMomentYmin As Boolean = False
                Dim bMomentZmin As Boolean = False

                Dim nMomentXmax As Int32 = 0
                Dim nMomentYmax As Int32 = 0
                Dim nMomentZmax As Int32 = 0
                Dim nMomentXmin As Int32 = 0
                Dim nMomentYmin As Int32 = 0
                Dim nMomentZmin As Int32 = 0

                Dim i As Int32 = 0
                ' Each row holds one combination's reactions and needs at least six entries. i
                ' counts rows, so it matches the position in LoadCombinations.
                For Each data As Double() In _oSupport.Reactions
                    ' On the first row all twelve flags are False, so every max and min is seeded
                    ' from that row; on later rows these seeding blocks are skipped.
                    If Not bForceXmax Then
                        unForceXmax = data(0)
                        nForceXmax = i

                        bForceXmax = True
                    End If

                    If Not bForceYmax Then
                        unForceYmax = data(1)
                        nForceYmax = i

                        bForceYmax = True
                    End If

                    If Not bForceZmax Then
                        unForceZmax = data(2)
                        nForceZmax = i

                        bForceZmax = True
                    End If

                    '////////////////
                    If Not bMomentXmax Then
                        unMomentXmax = data(3)
                        nMomentXmax = i

                        bMomentXmax = True
                    End If

                    If Not bMomentYmax Then
                        unMomentYmax = data(4)
                        nMomentYmax = i

                        bMomentYmax = True
                    End If

                    If Not bMomentZmax Then
                        unMomentZmax = data(5)
                        nMomentZmax = i

                        bMomentZmax = True
                    End If

                    '////////////////
                    If Not bForceXmin Then
                        unForceXmin = data(0)
                        nForceXmin = i

                        bForceXmin = True
                    End If

                    If Not bForceYmin Then
                        unForceYmin = data(1)
                        nForceYmin = i

                        bForceYmin = True
                    End If

                    If Not bForceZmin Then
                        unForceZmin = data(2)
                        nForceZmin = i

                        bForceZmin = True
                    End If


                    '//////////////
                    If Not bMomentXmin Then
                        unMomentXmin = data(3)
                        nMomentXmin = i

                        bMomentXmin = True
                    End If

                    If Not bMomentYmin Then
                        unMomentYmin = data(4)
                        nMomentYmin = i

                        bMomentYmin = True
                    End If

                    If Not bMomentZmin Then
                        unMomentZmin = data(5)
                        nMomentZmin = i

                        bMomentZmin = True
                    End If


                    'Loops
                    If Math.Abs(data(0)) > Math.Abs(unForceXmax) Then
                        unForceXmax = data(0)
                        nForceXmax = i
                    End If

                    If Math.Abs(data(1)) > Math.Abs(unForceYmax) Then
                        unForceYmax = data(1)
                        nForceYmax = i
                    End If

                    If Math.Abs(data(2)) > Math.Abs(unForceZmax) Then
                        unForceZmax = data(2)
                        nForceZmax = i
                    End If
                    '////////////

                    If Math.Abs(data(3)) > Math.Abs(unMomentXmax) Then
                        unMomentXmax = data(3)
                        nMomentXmax = i
                    End If

                    If Math.Abs(data(4)) > Math.Abs(unMomentYmax) Then
                        unMomentYmax = data(4)
                        nMomentYmax = i
                    End If

                    If Math.Abs(data(5)) > Math.Abs(unMomentZmax) Then
                        unMomentZmax = data(5)
                        nMomentZmax = i
                    End If

                    '////////////
                    If Math.Abs(data(0)) < Math.Abs(unForceXmin) Then
                        unForceXmin = data(0)
                        nForceXmin = i
                    End If

                    If Math.Abs(data(1)) < Math.Abs(unForceYmin) Then
                        unForceYmin = data(1)
                        nForceYmin = i
                    End If

                    If Math.Abs(data(2)) < Math.Abs(unForceZmin) Then
                        unForceZmin = data(2)
                        nForceZmin = i
                    End If

                    '////////////
                    If Math.Abs(data(3)) < Math.Abs(unMomentXmin) Then
                        unMomentXmin = data(3)
                        nMomentXmin = i
                    End If

                    If Math.Abs(data(4)) < Math.Abs(unMomentYmin) Then
                        unMomentYmin = data(4)
                        nMomentYmin = i
                    End If

                    If Math.Abs(data(5)) < Math.Abs(unMomentZmin) Then
                        unMomentZmin = data(5)
                        nMomentZmin = i
                    End If


                    ' The row position advances only after all twelve comparisons for this row
                    ' have run.
                    i = i + 1
                Next

                ' Shows one decimal here. If Reactions is empty, every value stays 0 and every
                ' index stays 0, so each label shows "0.0" and the Nr of LoadCombinations item 0.
                Label_ForceXmax.Text = String.Format("{0:0.0}", unForceXmax / 1000) & " kN"
                Label_ForceYmax.Text = String.Format("{0:0.0}", unForceYmax / 1000) & " kN"
                Label_ForceZmax.Text = String.Format("{0:0.0}", unForceZmax / 1000) & " kN"
                ' Maps the stored row index back to that combination's Nr property rather than
                ' showing the row position itself.
                Label_ForceXmaxC.Text = UIControl.DesignCode.LoadCombinations.Item(nForceXmax).Nr
                Label_ForceYmaxC.Text = UIControl.DesignCode.LoadCombinations.Item(nForceYmax).Nr
                Label_ForceZmaxC.Text = UIControl.DesignCode.LoadCombinations.Item(nForceZmax).Nr

                Label_MomentXmax.Text = String.Format("{0:0.0}", unMomentXmax / 1000) & " kNm"
                Label_MomentYmax.Text = String.Format("{0:0.0}", unMomentYmax / 1000) & " kNm"
                Label_MomentZmax.Text = String.Format("{0:0.0}", unMomentZmax / 1000) & " kNm"
                Label_MomentXmaxC.Text = UIControl.DesignCode.LoadCombinations.Item(nMomentXmax).Nr
                Label_MomentYmaxC.Text = UIControl.DesignCode.LoadCombinations.Item(nMomentYmax).Nr
                Label_MomentZmaxC.Text = UIControl.DesignCode.LoadCombinations.Item(nMomentZmax).Nr

                Label_ForceXmin.Text = String.Format("{0:0.0}", unForceXmin / 1000) & " kN"
                Label_ForceYmin.Text = String.Format("{0:0.0}", unForceYmin / 1000) & " kN"
                Label_ForceZmin.Text = String.Format("{0:0.0}", unForceZmin / 1000) & " kN"
                Label_ForceXminC.Text = UIControl.DesignCode.LoadCombinations.Item(nForceXmin).Nr
                Label_ForceYminC.Text = UIControl.DesignCode.LoadCombinations.Item(nForceYmin).Nr
                Label_ForceZminC.Text = UIControl.DesignCode.LoadCombinations.Item(nForceZmin).Nr

                Label_MomentXmin.Text = String.Format("{0:0.0}", unMomentXmin / 1000) & " kNm"
                Label_MomentYmin.Text = String.Format("{0:0.0}", unMomentYmin / 1000) & " kNm"
                Label_MomentZmin.Text = String.Format("{0:0.0}", unMomentZmin / 1000) & " kNm"
                Label_MomentXminC.Text = UIControl.DesignCode.LoadCombinations.Item(nMomentXmin).Nr
                Label_MomentYminC.Text = UIControl.DesignCode.LoadCombinations.Item(nMomentYmin).Nr
                Label_MomentZminC.Text = UIControl.DesignCode.LoadCombinations.Item(nMomentZmin).Nr
            End If
        End If


    End Sub

    ''' <summary>
    ''' Sets the captions from the language table reached through UIControl, so UIControl must be
    ''' set. UpdateControl calls it on each refresh, and because it is public it can also be called
    ''' on its own.
    ''' </summary>
    Public Sub UpdateLanguage()
        'First page
        Label_Support.Text = UIControl.oLanguage.GiveLine(196) '"Support:"
        GroupBox_AllCombinations.Text = UIControl.oLanguage.GiveLine(197) '"All Combinations"
        GroupBox_SelectedCombination.Text = UIControl.oLanguage.GiveLine(200) '"Selected Combination"
        Label_CombinationName.Text = UIControl.oLanguage.GiveLine(201) '"Name:"
    End Sub

    ''' <summary>
    ''' Fills the control as soon as it loads, so UIControl must already be assigned by then.
    ''' Support may still be Nothing at that point, in which case no label changes.
    ''' </summary>
    Private Sub ResultsNode_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Call UpdateControl()
    End Sub

End Class
